-- Product catalogue (database product_catalog, Session("ConnStr")), run by the SQL Server stand-in (stubs/SqlServer) on SQLite at its start.
CREATE TABLE [group] (id int NOT NULL PRIMARY KEY, short_name nvarchar(31) NOT NULL);

-- One row per header column of a subgroup; pm_field_name names the p_catalogue column shown under col_name.
CREATE TABLE subgroup_pm_field (group_id int NOT NULL, subgroup_id int NOT NULL, col_name nvarchar(50) NOT NULL, pm_field_name nvarchar(50) NOT NULL);
-- Keeps a subgroup's columns in the order they were entered.
CREATE INDEX subgroup_pm_field_order ON subgroup_pm_field (group_id, subgroup_id);

-- The last two characters of print_code give the number of blank rows before the product.
CREATE TABLE p_catalogue (subgroup_id int NOT NULL, print_code nvarchar(20) NOT NULL, designation nvarchar(50), profile nvarchar(10),
  length_mm int, grooves int, bore_mm int, quantity int, price float);

INSERT INTO [group] VALUES (1, 'V-belts'), (2, 'Pulleys');

INSERT INTO subgroup_pm_field VALUES
  (1, 11, 'Designation', 'designation'), (1, 11, 'Length (mm)', 'length_mm'),
  (1, 12, 'Designation', 'designation'), (1, 12, 'Profile', 'profile'), (1, 12, 'Length (mm)', 'length_mm'),
  (2, 21, 'Designation', 'designation'), (2, 21, 'Grooves', 'grooves'), (2, 21, 'Bore (mm)', 'bore_mm');

INSERT INTO p_catalogue VALUES
  (11, 'A-0710-00', 'A 28', NULL, 710, NULL, NULL, 40, 3.9),
  (11, 'A-1000-00', 'A 39', NULL, 1000, NULL, NULL, 25, 4.6),
  (12, 'SPZ-0800-00', 'SPZ 800', 'SPZ', 800, NULL, NULL, 30, 5.2),
  (12, 'SPZ-1250-02', 'SPZ 1250', 'SPZ', 1250, NULL, NULL, 12, 6.75),
  (21, 'SPA-100-01', 'SPA 100-2', NULL, NULL, 2, 24, NULL, 18.5);
