-- Infra (parent NULL) > Servers/VMs > Linux <b>root</b> (own image), Switches; Finance (parent 0) > Payroll;
-- at the top level: Wifi (parent 0), Loose (parent NULL), Orphan (parent 99, missing).
INSERT INTO PasswordLists VALUES
    (1, NULL, 'Infra', 'Infrastructure', true, NULL),
    (2, 1, 'Servers/VMs', 'All servers', true, NULL),
    (3, 2, 'Linux <b>root</b>', 'Root accounts', false, 'server.png'),
    (4, 2, 'Switches', 'Network', false, NULL),
    (5, 0, 'Finance', 'Money', true, NULL),
    (6, 5, 'Payroll', 'Pay', false, NULL),
    (7, 0, 'Wifi', 'Guest network', false, NULL),
    (8, 99, 'Orphan', 'Parent gone', false, NULL),
    (9, NULL, 'Loose', 'No parent', false, NULL);
INSERT INTO SecurityAdminRoles VALUES ('admin', 'PS Password Folders'), ('bob', 'Another role');
