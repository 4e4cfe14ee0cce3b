Sample #	Name	Symbol	Color	X	Y	Size
1	Site 1	1	3	2.5	14.0	12
2	Site 2	2	2	4.0	11.5	30
3	Site 3	3	8	5.5	17.2	18
4	Site 4	4	4	7.0	9.8	45
5	Site 5	5	5	8.5	13.3	25
6	Site 6	6	12	10.0	16.1	8
