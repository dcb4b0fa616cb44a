-- 환자 기본정보 DB (GetConnectionString2). 데이터베이스 정렬은 Korean_Wansung_CI_AS.
-- 차트번호(PbsChtNum)는 14자리 오른쪽 정렬(앞을 공백으로 채움), 주민번호는 '-' 없이 13자리.
-- 주소(PbsDtlAdr)와 핸드폰번호(PbsCelPhn)는 비어(NULL) 있을 수 있다.
CREATE TABLE PbsInf (
    PbsChtNum varchar(14) NOT NULL PRIMARY KEY,
    PbsPatNam nvarchar(20) NOT NULL,
    PbsResNum varchar(13) NOT NULL,
    PbsDtlAdr nvarchar(100) NULL,
    PbsCelPhn varchar(13) NULL
);

INSERT INTO PbsInf (PbsChtNum, PbsPatNam, PbsResNum, PbsDtlAdr, PbsCelPhn) VALUES ('         10001', N'김민수', '8503151234567', N'서울특별시 강남구 테헤란로 1', '010-1111-2222');
INSERT INTO PbsInf (PbsChtNum, PbsPatNam, PbsResNum, PbsDtlAdr, PbsCelPhn) VALUES ('         10002', N'이영희', '9007202345678', N'서울특별시 서초구 반포대로 2', '010-3333-4444');
INSERT INTO PbsInf (PbsChtNum, PbsPatNam, PbsResNum, PbsDtlAdr, PbsCelPhn) VALUES ('         10003', N'박지훈', '7811111234568', N'경기도 성남시 분당구 판교로 3', '010-5555-6666');
INSERT INTO PbsInf (PbsChtNum, PbsPatNam, PbsResNum, PbsDtlAdr, PbsCelPhn) VALUES ('         10004', N'김민수', '0204153234567', N'인천광역시 연수구 컨벤시아대로 4', '010-7777-8888');
