Sample #	Name	Symbol	Color	X	Y	Direction	Magnitude
1	St 1	1	3	1	1	30	2.0
2	St 2	1	3	2	1	45	2.5
3	St 3	1	3	3	1	60	1.5
4	St 4	1	2	1	2	90	3.0
5	St 5	1	2	2	2	120	2.2
6	St 6	1	2	3	2	150	1.8
