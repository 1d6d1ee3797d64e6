-- Tables of the products page. start.sh loads this file into a new database.
-- This program has no screen that adds a department, so the departments are set here.
CREATE TABLE cashoutproductdept (
    ProductDeptID INT NOT NULL PRIMARY KEY,
    ProductDeptCode VARCHAR(50) NOT NULL,
    ProductDeptName VARCHAR(200) NOT NULL,
    ProductDeptStatus INT NOT NULL -- 1 active, 0 not active
);

CREATE TABLE cashoutproduct (
    ProductID INT NOT NULL PRIMARY KEY,
    ProductDeptID INT NOT NULL,
    ProductCode VARCHAR(50) NOT NULL,
    ProductName VARCHAR(200) NOT NULL,
    ProductDesp VARCHAR(500) NOT NULL,
    ProductOrdering INT NOT NULL,
    Deleted INT NOT NULL -- 1 once deleted
);

INSERT INTO cashoutproductdept VALUES
    (1, 'CASH', 'เงินสด', 1),
    (2, 'BANK', 'ธนาคาร', 1),
    (3, 'STAFF', 'พนักงาน', 1),
    (4, 'OLD', 'เลิกใช้แล้ว', 0);
