-- Stand-in data for the ERP's database U9ZS behind the linked server (not the ERP's own schema):
-- only the voucher tables and columns the payment program reads.
CREATE TABLE GL_Voucher (ID BIGINT PRIMARY KEY, DocNo NVARCHAR(50), CreateDate DATETIME, CreatedBy NVARCHAR(50), AuditDate DATETIME)
GO
CREATE TABLE GL_Entry (ID BIGINT PRIMARY KEY, Voucher BIGINT, SerialNo INT, Account NVARCHAR(50), AccountedDr FLOAT, AccountedCr FLOAT)
GO
CREATE TABLE GL_Entry_Trl (ID BIGINT PRIMARY KEY, AccountDisplayName NVARCHAR(100), Abstracts NVARCHAR(200))
GO
