CREATE TABLE PasswordLists (
    PasswordListID integer PRIMARY KEY,
    ParentListID integer,
    PasswordList text NOT NULL,
    Description text,
    Folder boolean NOT NULL DEFAULT false,
    ImageFileName text
);

CREATE TABLE SecurityAdminRoles (
    UserID text NOT NULL,
    Role text NOT NULL,
    PRIMARY KEY (UserID, Role)
);
