-- Schema and seed of the site's database; the database file is made from this when it is missing.
CREATE TABLE UserAccounts (UserAccountID INTEGER PRIMARY KEY, UserID TEXT NOT NULL UNIQUE, Name TEXT NOT NULL);
CREATE TABLE SecurityAdministrators (UserID TEXT NOT NULL, Role TEXT NOT NULL, PRIMARY KEY (UserID, Role));
CREATE TABLE EmailTemplates (EmailTemplateID INTEGER PRIMARY KEY, Category TEXT NOT NULL, Description TEXT NOT NULL);
CREATE TABLE BlockedEmailNotifications (NotificationID INTEGER PRIMARY KEY, UserAccountID INTEGER NOT NULL, EmailTemplateID INTEGER NOT NULL, UNIQUE (UserAccountID, EmailTemplateID));
CREATE TABLE EmailNotificationGroupMembers (GroupName TEXT NOT NULL, UserAccountID INTEGER NOT NULL);
CREATE TABLE GridSettings (UserID TEXT NOT NULL, GridName TEXT NOT NULL, ScreenResolution TEXT NOT NULL, PageSize INTEGER NOT NULL, PRIMARY KEY (UserID, GridName, ScreenResolution));
CREATE TABLE SystemSettings (ThemeColour TEXT NOT NULL);

INSERT INTO UserAccounts VALUES
  (1, 'admin', 'Site Administrator'),
  (2, 'helpdesk', 'Help Desk'),
  (3, 'jane.doe', 'Jane Doe'),
  (4, 'bob.smith', 'Bob Smith'),
  (5, 'amy.chen', 'Amy Chen'),
  (6, 'carl.jones', 'Carl Jones');
INSERT INTO SecurityAdministrators VALUES ('admin', 'PS User Accounts'), ('helpdesk', 'PS Reporting');
INSERT INTO EmailNotificationGroupMembers VALUES ('Help Desk Team', 4);
INSERT INTO EmailTemplates (Category, Description) VALUES
  ('Authentication', 'Account locked out after failed sign-in attempts'),
  ('Authentication', 'Sign-in from a new location'),
  ('Authentication', 'Two-factor authentication reset'),
  ('Password Lists', 'Password list created'),
  ('Password Lists', 'Password list deleted'),
  ('Password Lists', 'Permissions changed on a password list'),
  ('Passwords', 'Password added'),
  ('Passwords', 'Password changed'),
  ('Passwords', 'Password deleted'),
  ('Passwords', 'Password expiring soon'),
  ('Password Resets', 'Password reset failed'),
  ('Password Resets', 'Password reset succeeded'),
  ('User Accounts', 'User account disabled'),
  ('User Accounts', 'User account added to a security group');
INSERT INTO BlockedEmailNotifications (UserAccountID, EmailTemplateID) VALUES (3, 2);
INSERT INTO SystemSettings VALUES ('#1b6ec2');
