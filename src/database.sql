-- The client database's tables that the feedback module reads, in their plainest form.
CREATE TABLE IF NOT EXISTS S_STAFF (
  ID INT PRIMARY KEY,
  STAFF_NAME VARCHAR(50) NOT NULL
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS S_PRIVILEGE (
  ID INT PRIMARY KEY,
  PRIVILEGE_NAME VARCHAR(50) NOT NULL,
  CLASS_NAME VARCHAR(100)
) DEFAULT CHARSET=utf8mb4;

INSERT IGNORE INTO S_STAFF (ID, STAFF_NAME) VALUES (1, 'admin'), (2, '张三'), (3, '李四');

INSERT IGNORE INTO S_PRIVILEGE (ID, PRIVILEGE_NAME, CLASS_NAME) VALUES
  (1, '订单管理', 'ucOrder'),
  (2, '车辆管理', 'ucVehicle'),
  (3, '问题反馈', 'ucFeedBack'),
  (4, '基础资料', NULL),
  (5, '系统设置', NULL);
