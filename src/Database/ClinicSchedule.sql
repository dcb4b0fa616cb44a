-- 예약·설정 DB (GetConnectionString). 데이터베이스 정렬은 Korean_Wansung_CI_AS.
-- GastroYN, ColonoYN : 1 검진, 2 일반, 3 미예약
-- Sumyeon, Jijeong, SonoRoom : 화면 콤보박스 항목의 순번 (0부터)
-- 시간 : 'HH:MM:0N' (N = 같은 시각의 순번)
-- 예약 날짜는 오늘 기준으로 넣는다.
CREATE TABLE tblSchedule (
    SchNum int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ChtNum varchar(14) NOT NULL,
    GastroYN int NOT NULL,
    GastroSumyeon int NOT NULL,
    GastroJijeong int NOT NULL,
    GastroDate datetime NOT NULL,
    GastroTime char(8) NOT NULL,
    ColonoYN int NOT NULL,
    ColonoSumyeon int NOT NULL,
    ColonoJijeong int NOT NULL,
    ColonoDate datetime NOT NULL,
    ColonoTime char(8) NOT NULL,
    SonoCarotid bit NOT NULL,
    SonoThyroid bit NOT NULL,
    SonoEcho bit NOT NULL,
    SonoBreast bit NOT NULL,
    SonoAbd bit NOT NULL,
    SonoPubic bit NOT NULL,
    SonoPros bit NOT NULL,
    SonoLiver bit NOT NULL,
    SonoEtc bit NOT NULL,
    SonoEtcNam nvarchar(50) NOT NULL,
    SonoDate datetime NOT NULL,
    SonoTime char(8) NOT NULL,
    SonoRoom int NOT NULL,
    FirstCXR bit NOT NULL,
    FirstMAMMO bit NOT NULL,
    FirstPAP bit NOT NULL,
    FirstSOB bit NOT NULL,
    FirstTExam bit NOT NULL,
    FirstEpl bit NOT NULL,
    FirstDate datetime NOT NULL
);

CREATE TABLE tblSettings (
    setName nvarchar(20) NOT NULL PRIMARY KEY,
    setGastro int NOT NULL,
    setColono int NOT NULL
);

INSERT INTO tblSettings (setName, setGastro, setColono) VALUES (N'초기값', 10, 5);

-- 10001 : 지난 예약만 있음
INSERT INTO tblSchedule (ChtNum, GastroYN, GastroSumyeon, GastroJijeong, GastroDate, GastroTime, ColonoYN, ColonoSumyeon, ColonoJijeong, ColonoDate, ColonoTime,
    SonoCarotid, SonoThyroid, SonoEcho, SonoBreast, SonoAbd, SonoPubic, SonoPros, SonoLiver, SonoEtc, SonoEtcNam, SonoDate, SonoTime, SonoRoom,
    FirstCXR, FirstMAMMO, FirstPAP, FirstSOB, FirstTExam, FirstEpl, FirstDate)
VALUES ('10001', 1, 1, 0, CONVERT(varchar(10), DATEADD(day, -30, GETDATE()), 23), '09:00:01', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, -30, GETDATE()), 23), '',
    0, 0, 0, 0, 0, 0, 0, 0, 0, N'', CONVERT(varchar(10), DATEADD(day, -30, GETDATE()), 23), '', 0,
    0, 0, 0, 0, 0, 0, CONVERT(varchar(10), DATEADD(day, -30, GETDATE()), 23));

-- 10002 : 예약 하나 (위내시경 검진·수면, 복부·간 초음파, 흉부촬영)
INSERT INTO tblSchedule (ChtNum, GastroYN, GastroSumyeon, GastroJijeong, GastroDate, GastroTime, ColonoYN, ColonoSumyeon, ColonoJijeong, ColonoDate, ColonoTime,
    SonoCarotid, SonoThyroid, SonoEcho, SonoBreast, SonoAbd, SonoPubic, SonoPros, SonoLiver, SonoEtc, SonoEtcNam, SonoDate, SonoTime, SonoRoom,
    FirstCXR, FirstMAMMO, FirstPAP, FirstSOB, FirstTExam, FirstEpl, FirstDate)
VALUES ('10002', 1, 1, 0, CONVERT(varchar(10), DATEADD(day, 3, GETDATE()), 23), '09:30:01', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, 3, GETDATE()), 23), '',
    0, 0, 0, 0, 1, 0, 0, 1, 0, N'', CONVERT(varchar(10), DATEADD(day, 3, GETDATE()), 23), '10:00:02', 0,
    1, 0, 0, 0, 0, 0, CONVERT(varchar(10), DATEADD(day, 3, GETDATE()), 23));

-- 10003 : 예약 여러 개 (하나는 간 초음파만)
INSERT INTO tblSchedule (ChtNum, GastroYN, GastroSumyeon, GastroJijeong, GastroDate, GastroTime, ColonoYN, ColonoSumyeon, ColonoJijeong, ColonoDate, ColonoTime,
    SonoCarotid, SonoThyroid, SonoEcho, SonoBreast, SonoAbd, SonoPubic, SonoPros, SonoLiver, SonoEtc, SonoEtcNam, SonoDate, SonoTime, SonoRoom,
    FirstCXR, FirstMAMMO, FirstPAP, FirstSOB, FirstTExam, FirstEpl, FirstDate)
VALUES ('10003', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, 5, GETDATE()), 23), '', 2, 1, 1, CONVERT(varchar(10), DATEADD(day, 5, GETDATE()), 23), '08:30:01',
    0, 0, 0, 0, 0, 0, 0, 0, 0, N'', CONVERT(varchar(10), DATEADD(day, 5, GETDATE()), 23), '', 0,
    0, 0, 0, 0, 0, 0, CONVERT(varchar(10), DATEADD(day, 5, GETDATE()), 23));
INSERT INTO tblSchedule (ChtNum, GastroYN, GastroSumyeon, GastroJijeong, GastroDate, GastroTime, ColonoYN, ColonoSumyeon, ColonoJijeong, ColonoDate, ColonoTime,
    SonoCarotid, SonoThyroid, SonoEcho, SonoBreast, SonoAbd, SonoPubic, SonoPros, SonoLiver, SonoEtc, SonoEtcNam, SonoDate, SonoTime, SonoRoom,
    FirstCXR, FirstMAMMO, FirstPAP, FirstSOB, FirstTExam, FirstEpl, FirstDate)
VALUES ('10003', 2, 0, 0, CONVERT(varchar(10), DATEADD(day, 10, GETDATE()), 23), '11:00:03', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, 10, GETDATE()), 23), '',
    0, 0, 0, 0, 0, 0, 0, 0, 0, N'', CONVERT(varchar(10), DATEADD(day, 10, GETDATE()), 23), '', 0,
    0, 0, 0, 0, 0, 0, CONVERT(varchar(10), DATEADD(day, 10, GETDATE()), 23));
INSERT INTO tblSchedule (ChtNum, GastroYN, GastroSumyeon, GastroJijeong, GastroDate, GastroTime, ColonoYN, ColonoSumyeon, ColonoJijeong, ColonoDate, ColonoTime,
    SonoCarotid, SonoThyroid, SonoEcho, SonoBreast, SonoAbd, SonoPubic, SonoPros, SonoLiver, SonoEtc, SonoEtcNam, SonoDate, SonoTime, SonoRoom,
    FirstCXR, FirstMAMMO, FirstPAP, FirstSOB, FirstTExam, FirstEpl, FirstDate)
VALUES ('10003', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, 7, GETDATE()), 23), '', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, 7, GETDATE()), 23), '',
    0, 0, 0, 0, 0, 0, 0, 1, 0, N'', CONVERT(varchar(10), DATEADD(day, 7, GETDATE()), 23), '14:00:01', 1,
    0, 0, 0, 0, 0, 0, CONVERT(varchar(10), DATEADD(day, 7, GETDATE()), 23));

-- 10004 : 예약 하나 (기타 초음파, 자궁경부·분변잠혈)
INSERT INTO tblSchedule (ChtNum, GastroYN, GastroSumyeon, GastroJijeong, GastroDate, GastroTime, ColonoYN, ColonoSumyeon, ColonoJijeong, ColonoDate, ColonoTime,
    SonoCarotid, SonoThyroid, SonoEcho, SonoBreast, SonoAbd, SonoPubic, SonoPros, SonoLiver, SonoEtc, SonoEtcNam, SonoDate, SonoTime, SonoRoom,
    FirstCXR, FirstMAMMO, FirstPAP, FirstSOB, FirstTExam, FirstEpl, FirstDate)
VALUES ('10004', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, 2, GETDATE()), 23), '', 3, 0, 0, CONVERT(varchar(10), DATEADD(day, 2, GETDATE()), 23), '',
    0, 0, 0, 0, 0, 0, 0, 0, 1, N'신장', CONVERT(varchar(10), DATEADD(day, 2, GETDATE()), 23), '15:30:01', 1,
    0, 0, 1, 1, 0, 0, CONVERT(varchar(10), DATEADD(day, 2, GETDATE()), 23));
