Sample #	Name	Symbol	Color	Top	Left	Right	Bottom
1	Granite	1	3	35	25	40	0
2	Granodiorite	2	2	28	17	55	0
3	Tonalite	3	8	24	6	70	0
4	Syenite	4	4	4	66	30	0
5	Monzonite	5	5	3	45	52	0
6	Nepheline syenite	6	12	0	60	22	18
7	Foid monzosyenite	7	11	0	38	32	30
8	Foidolite	8	13	0	5	10	85
