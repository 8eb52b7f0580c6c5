-- Demo accounting database for the SQL Server stand-in (SQLite's dialect, one statement a line).
-- 供应商分类, 科目 and 客户分类 disagree with their codes; the other five agree.
CREATE TABLE GradeDef (GradeClsName nvarchar(40), KeyWord nvarchar(40), CodInGrule nvarchar(20));
CREATE TABLE accInformation (cCaption nvarchar(40), cValue nvarchar(40));
CREATE TABLE Department (cDepCode nvarchar(12));
CREATE TABLE InventoryClass (cInvCCode nvarchar(12));
CREATE TABLE DistrictClass (cDCCode nvarchar(12));
CREATE TABLE VendorClass (cVCCode nvarchar(12));
CREATE TABLE SettleStyle (cSSCode nvarchar(12));
CREATE TABLE code (cCode nvarchar(15));
CREATE TABLE CustomerClass (cCCCode nvarchar(12));
CREATE TABLE Rd_Style (cRdCode nvarchar(12));
INSERT INTO GradeDef VALUES ('部门编码级次', 'Department', '22'), ('存货分类编码级次', 'InventoryClass', '223'), ('地区分类编码级次', 'DistrictClass', '12'), ('供应商分类编码级次', 'VendorClass', '22'), ('结算方式编码级次', 'SettleStyle', '1'), ('科目编码级次', 'code', '42'), ('客户分类编码级次', 'CustomerClass', '22'), ('收发类别编码级次', 'Rd_Style', '12');
INSERT INTO accInformation VALUES ('部门编码级次', '22'), ('存货分类编码级次', '223'), ('地区分类编码级次', '12'), ('供应商分类编码级次', '22'), ('结算方式编码级次', '1'), ('科目编码级次', '4,2'), ('客户分类编码级次', '23'), ('收发类别编码级次', '12');
INSERT INTO Department VALUES ('01'), ('0101'), ('0102'), ('02');
INSERT INTO InventoryClass VALUES ('01'), ('0101'), ('02');
INSERT INTO DistrictClass VALUES ('1'), ('101'), ('2');
INSERT INTO VendorClass VALUES ('01'), ('0101'), ('0101001');
INSERT INTO SettleStyle VALUES ('1'), ('2'), ('3');
INSERT INTO code VALUES ('1001'), ('100101'), ('10010101'), ('1002');
INSERT INTO CustomerClass VALUES ('01'), ('0101'), ('02');
INSERT INTO Rd_Style VALUES ('1'), ('101'), ('2');
