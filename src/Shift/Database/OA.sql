-- OA 数据库：排班模块的表，以及模块只读的人事员工、店铺类型种子数据
-- 状态码：N 未确认，Y 同意，J 拒绝，P 待审核；USE_YN：Y 有效，N 已删除

CREATE TABLE T_EMP (
    EMP_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    EMP_CODE nvarchar(20) NOT NULL,
    EMP_NAME nvarchar(50) NOT NULL,
    SEX nvarchar(2) NULL,
    ID_CARD nvarchar(18) NULL,
    DEPT_NAME nvarchar(50) NULL,
    POSITION_NAME nvarchar(50) NULL,
    BIRTHDAY datetime NULL,
    CITY_CODE nvarchar(10) NULL,
    USE_YN nvarchar(1) NOT NULL
);

CREATE TABLE T_SHIFT (
    SHIFT_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    SHIFT_NAME nvarchar(50) NOT NULL,
    BEGIN_TIME datetime NOT NULL,
    END_TIME datetime NOT NULL,
    CITY_CODE nvarchar(10) NULL,
    REMARK nvarchar(200) NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL,
    MODIFY_PERN_GUID uniqueidentifier NULL,
    MODIFY_TIME datetime NULL,
    USE_YN nvarchar(1) NOT NULL
);

CREATE TABLE T_PROJECT (
    PROJECT_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    PROJECT_NAME nvarchar(100) NOT NULL,
    BELRONIX_CUST_GUID uniqueidentifier NOT NULL,
    PJ_MANAGER_GUID uniqueidentifier NULL,
    PJ_DIRECTOR uniqueidentifier NULL,
    PJ_ADDR nvarchar(200) NULL,
    PJ_CUST_NAME nvarchar(50) NULL,
    PJ_CUST_TEL nvarchar(50) NULL,
    PJ_CUST_QQ nvarchar(50) NULL,
    PJ_CUST_ALIWW nvarchar(50) NULL,
    PJ_BEGIN_TIME datetime NULL,
    PJ_END_TIME datetime NULL,
    REMARK nvarchar(200) NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL,
    MODIFY_PERN_GUID uniqueidentifier NULL,
    MODIFY_TIME datetime NULL,
    USE_YN nvarchar(1) NOT NULL
);

CREATE TABLE T_PROJECT_SHIFT (
    PROJECT_GUID uniqueidentifier NOT NULL,
    SHIFT_GUID uniqueidentifier NOT NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL,
    USE_YN nvarchar(1) NOT NULL
);

CREATE TABLE T_PROJECT_EMP (
    PROJECT_GUID uniqueidentifier NOT NULL,
    EMP_GUID uniqueidentifier NOT NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL,
    USE_YN nvarchar(1) NOT NULL
);

CREATE TABLE T_ONLINE_SHOP_TYPE (
    ONLINE_SHOP_TYPE_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    TYPE_NAME nvarchar(50) NOT NULL,
    USE_YN nvarchar(1) NOT NULL
);

-- 项目的店铺，ONLINE_SHOP_GUID 与客户库 T_ONLINE_SHOP 相同
CREATE TABLE T_ONLINE_SHOP (
    ONLINE_SHOP_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    PROJECT_GUID uniqueidentifier NULL,
    ONLINE_SHOP_TYPE_GUID uniqueidentifier NULL,
    ONLINE_SHOP_NAME nvarchar(100) NOT NULL,
    ONLINE_SHOP_SHORT_NAME nvarchar(50) NULL,
    NICK nvarchar(50) NULL,
    TITLE nvarchar(100) NULL,
    ONLINE_SHOP_DESC nvarchar(500) NULL,
    BULLETIN nvarchar(500) NULL,
    ONLINE_SHOP_TEL nvarchar(50) NULL,
    ONLINE_SHOP_POST_CODE nvarchar(10) NULL,
    STAR_DATE datetime NULL,
    END_DATE datetime NULL,
    SELLER_NAME nvarchar(50) NULL,
    SELLER_AREAID nvarchar(20) NULL,
    SELLER_ADDR nvarchar(200) NULL,
    SELLER_POST_CODE nvarchar(10) NULL,
    SELLER_TEL nvarchar(50) NULL,
    SELLER_MOBILE nvarchar(50) NULL,
    SELLER_REMARK nvarchar(200) NULL,
    REMARK nvarchar(200) NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL,
    MODIFY_PERN_GUID uniqueidentifier NULL,
    MODIFY_TIME datetime NULL,
    USE_YN nvarchar(1) NOT NULL
);

-- 挂号（聊天号），SOUR_GUID 为店铺类型
CREATE TABLE T_CHAT_NO (
    CHAT_NO_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    SOUR_GUID uniqueidentifier NULL,
    CHAT_NO nvarchar(25) NOT NULL,
    REMARK nvarchar(200) NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL,
    MODIFY_PERN_GUID uniqueidentifier NULL,
    MODIFY_TIME datetime NULL,
    USE_YN nvarchar(1) NOT NULL
);

CREATE TABLE T_ONLINE_SHOP_CHAT (
    ONLINE_SHOP_GUID uniqueidentifier NOT NULL,
    CHAT_NO_GUID uniqueidentifier NOT NULL,
    USE_YN nvarchar(1) NOT NULL,
    REMARK nvarchar(200) NULL
);

-- 排班：某项目某天的一个班次，按周（WEEK_BEGIN_TIME 周一 ~ WEEK_END_TIME 周日）建立
CREATE TABLE T_WORKING_SHIFT (
    WS_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    PROJECT_GUID uniqueidentifier NOT NULL,
    SHIFT_GUID uniqueidentifier NOT NULL,
    BEING_TIME datetime NOT NULL,
    END_TIME datetime NOT NULL,
    WS_YEAR int NOT NULL,
    WEEK_NUM int NOT NULL,
    WEEK_BEGIN_TIME datetime NOT NULL,
    WEEK_END_TIME datetime NOT NULL,
    REMARK nvarchar(200) NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL,
    MODIFY_PERN_GUID uniqueidentifier NULL,
    MODIFY_TIME datetime NULL,
    USE_YN nvarchar(1) NOT NULL
);

-- 排班的员工：ON_DUTY_YN Y 上班，N 休息
CREATE TABLE T_WS_EMP (
    WS_GUID uniqueidentifier NOT NULL,
    EMP_GUID uniqueidentifier NOT NULL,
    ON_DUTY_YN nvarchar(1) NOT NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL
);

-- 排班中员工在店铺挂的号
CREATE TABLE T_WS_EMP_CHAT (
    WS_GUID uniqueidentifier NOT NULL,
    EMP_GUID uniqueidentifier NOT NULL,
    CHAT_NO_GUID uniqueidentifier NOT NULL,
    ONLINE_SHOP_GUID uniqueidentifier NOT NULL,
    CREATE_PERN_GUID uniqueidentifier NULL,
    CREATE_TIME datetime NULL
);

-- 调班（TIAO）替班（TI）申请
CREATE TABLE T_ADJU_WS (
    ADJU_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    ADJU_TYPE nvarchar(10) NOT NULL,
    REQUEST_EMP_GUID uniqueidentifier NULL,
    REQUEST_TIME datetime NULL,
    REQUEST_WS_GUID uniqueidentifier NULL,
    REQUEST_REASON nvarchar(500) NULL,
    ADJU_EMP_GUID uniqueidentifier NULL,
    ADJU_WS_GUID uniqueidentifier NULL,
    ADJU_STUS nvarchar(1) NULL,
    ADJU_REMARK nvarchar(500) NULL,
    APPR_PERN_GUID uniqueidentifier NULL,
    APPR_TIME datetime NULL,
    APPR_STUS nvarchar(1) NULL,
    APPR_REMARK nvarchar(500) NULL,
    ADJU_WS_STUS nvarchar(1) NULL,
    USE_YN nvarchar(1) NOT NULL
);

CREATE TABLE T_ALL_OPER_LOG (
    LOG_GUID uniqueidentifier NOT NULL PRIMARY KEY,
    SOUR_CODE nvarchar(50) NOT NULL,
    OPER_TYPE nvarchar(20) NOT NULL,
    OPER_PERN_GUID uniqueidentifier NULL,
    OPER_CONTENT nvarchar(2000) NULL,
    OPER_TIME datetime NOT NULL
);

-- 人事员工：张伟为项目经理，刘洋为运营主管（审核人）
INSERT INTO T_EMP (EMP_GUID, EMP_CODE, EMP_NAME, SEX, ID_CARD, DEPT_NAME, POSITION_NAME, BIRTHDAY, CITY_CODE, USE_YN) VALUES ('0e000001-0000-4000-a000-000000000001', N'E001', N'张伟', N'男', N'110101198503120011', N'运营部', N'项目经理', '1985-03-12', N'BJ', N'Y');
INSERT INTO T_EMP (EMP_GUID, EMP_CODE, EMP_NAME, SEX, ID_CARD, DEPT_NAME, POSITION_NAME, BIRTHDAY, CITY_CODE, USE_YN) VALUES ('0e000002-0000-4000-a000-000000000002', N'E002', N'刘洋', N'男', N'210202198207150032', N'运营部', N'运营主管', '1982-07-15', N'DL', N'Y');
INSERT INTO T_EMP (EMP_GUID, EMP_CODE, EMP_NAME, SEX, ID_CARD, DEPT_NAME, POSITION_NAME, BIRTHDAY, CITY_CODE, USE_YN) VALUES ('0e000003-0000-4000-a000-000000000003', N'E003', N'王芳', N'女', N'110105199201080043', N'客服部', N'客服专员', '1992-01-08', N'BJ', N'Y');
INSERT INTO T_EMP (EMP_GUID, EMP_CODE, EMP_NAME, SEX, ID_CARD, DEPT_NAME, POSITION_NAME, BIRTHDAY, CITY_CODE, USE_YN) VALUES ('0e000004-0000-4000-a000-000000000004', N'E004', N'李娜', N'女', N'110106199405230064', N'客服部', N'客服专员', '1994-05-23', N'BJ', N'Y');
INSERT INTO T_EMP (EMP_GUID, EMP_CODE, EMP_NAME, SEX, ID_CARD, DEPT_NAME, POSITION_NAME, BIRTHDAY, CITY_CODE, USE_YN) VALUES ('0e000005-0000-4000-a000-000000000005', N'E005', N'陈静', N'女', N'310104199310300025', N'客服部', N'客服专员', '1993-10-30', N'SH', N'Y');

-- 店铺类型
INSERT INTO T_ONLINE_SHOP_TYPE (ONLINE_SHOP_TYPE_GUID, TYPE_NAME, USE_YN) VALUES ('0d000001-0000-4000-a000-000000000001', N'淘宝', N'Y');
INSERT INTO T_ONLINE_SHOP_TYPE (ONLINE_SHOP_TYPE_GUID, TYPE_NAME, USE_YN) VALUES ('0d000002-0000-4000-a000-000000000002', N'天猫', N'Y');
INSERT INTO T_ONLINE_SHOP_TYPE (ONLINE_SHOP_TYPE_GUID, TYPE_NAME, USE_YN) VALUES ('0d000003-0000-4000-a000-000000000003', N'京东', N'Y');
