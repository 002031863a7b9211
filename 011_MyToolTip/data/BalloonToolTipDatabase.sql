-- The balloon tool tips database the build copies beside App.exe (BalloonToolTipDatabase.db, made with
-- `sqlite3 BalloonToolTipDatabase.db < BalloonToolTipDatabase.sql`), which every screen's Load (GUI.cmpForm) reads through
-- MyToolTip.MyToolTipController: one row a control, by the screen's assembly (ProjectName), form and control name.
-- IconType 0-3 (none, info, warning, error), Style 0 standard or 1 balloon, colours as Win32 RGB, Font "name,size",
-- times in milliseconds; PopupOnDemand shows the tip when HelpChar is typed in the control instead of on hover.
CREATE TABLE BalloonToolTip (ProjectName TEXT, FormName TEXT, ControlName TEXT, Title TEXT, TipText TEXT, IconType INTEGER,
  Style INTEGER, Centered INTEGER, Width INTEGER, ForeColor INTEGER, BackColor INTEGER, Font TEXT, VisibleTime INTEGER,
  DelayTime INTEGER, PopupOnDemand INTEGER, HelpChar TEXT, Exclude INTEGER);
INSERT INTO BalloonToolTip VALUES ('App', 'frmLogin', 'txtLoginId', 'Login Id', 'The login id your broker gave you', 1, 0, 0, 250, 0, 14811135, 'Tahoma,8', 5000, 500, 0, '?', 0);
INSERT INTO BalloonToolTip VALUES ('App', 'frmLogin', 'txtPassword', 'Password', 'Your password (Forgot Password? when it is lost)', 1, 0, 0, 250, 0, 14811135, 'Tahoma,8', 5000, 500, 0, '?', 0);
INSERT INTO BalloonToolTip VALUES ('App', 'frmLogin', 'chkRetainLastLogin', 'Remember Login Id', 'Shows this login id again at the next start', 1, 0, 0, 250, 0, 14811135, 'Tahoma,8', 5000, 500, 0, '?', 0);
