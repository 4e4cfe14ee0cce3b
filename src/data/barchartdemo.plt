Sample #	Name	Symbol	Color	Series 1	Series 2	Series 3
1	Jan	1	3	12	8	5
2	Feb	1	3	15	9	7
3	Mar	1	3	19	11	8
4	Apr	1	3	22	14	10
5	May	1	3	18	16	12
6	Jun	1	3	14	13	9
