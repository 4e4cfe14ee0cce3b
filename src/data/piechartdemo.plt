Sample	Name	Symbol	Color	Percentage
1	Quartz	1	1	32
2	Plagioclase	2	2	28
3	K-feldspar	3	3	22
4	Biotite	4	4	10
5	Hornblende	5	5	6
6	Accessories	6	6	2
