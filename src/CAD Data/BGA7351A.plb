PrivaRio V4 text Libfile
.Component	.Process	.Land	Land Pattern	Description	On-Line-Link
IPXD^UY^K]_SBPYO[TUZAV_XH^[BUU^_AV_SB#PF\K^T1*-	F;50;50;200;50;1000;-250	4.20.03;12/15/2026;1000;1000;450;19000;19000	BGA225C100P15X15_1700X1700X350	BGA,1.00mm pitch,square;225 pin,15 columns X 15 rows,17.00mm X 17.00mm X 3.50mm H	http://www.example.com/parts/bga225
IWZD^U^^K]_SBQ_O\TU]AV_XBU[O^UVT@]WXhMQZDU$)-	F;50;50;200;50;1000;-200	4.20.03;12/15/2026;800;800;350;12000;12000	BGA144C80P12X12_1000X1000X120	BGA,0.80mm pitch,square;144 pin,12 columns X 12 rows,10.00mm X 10.00mm X 1.20mm H	http://www.example.com/parts/bga144
IUZD^UXT@]_UITPEUU_TAV_VIVPD[^^_EV;XHK[5)'	F;25;25;200;50;500;100	4.20.03;12/15/2026;500;500;300;7000;7000	BGA100N50P10X10_600X600X100	BGA,0.50mm pitch,square;100 pin,10 columns X 10 rows,6.00mm X 6.00mm X 1.00mm H	http://www.example.com/parts/bga100
IPZD^U]^K]_SBQ_O\TU]AV_VIU[O^U^^K+TWWUPl3"	1000	4.20.03;12/15/2026;1000;1000;450;15000;15000	LGA144-100P12X12_1300X1300X150	LGA,1.00mm pitch,square;144 pin,12 columns X 12 rows,13.00mm X 13.00mm X 1.50mm H	http://www.example.com/parts/lga12
IWZD^UWT@]_ZITPEUU_T@X[XA^[LU1U_@\AS>)	1000	4.20.03;12/15/2026;800;800;450;11000;11000	LGA100-80P10X10_900X900X120	LGA,0.80mm pitch,square;100 pin,10 columns X 10 rows,9.00mm X 9.00mm X 1.20mm H	http://www.example.com/parts/lga100
