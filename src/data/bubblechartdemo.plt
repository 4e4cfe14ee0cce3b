Sample #	Name	Symbol	Color	X	Y	Size
1	Site 1	1	3	2.5	14.0	0.2
2	Site 2	2	2	4.0	11.5	0.4
3	Site 3	3	8	5.5	17.2	0.25
4	Site 4	4	4	7.0	9.8	0.5
5	Site 5	5	5	8.5	13.3	0.35
6	Site 6	6	12	10.0	16.1	0.15
