Sample #	Name	Symbol	Color	Value	Angle
1	N	1	3	12	0
2	NE	1	2	7	45
3	E	1	8	4	90
4	SE	1	4	9	135
5	S	1	5	15	180
6	SW	1	12	11	225
7	W	1	11	6	270
8	NW	1	13	8	315
