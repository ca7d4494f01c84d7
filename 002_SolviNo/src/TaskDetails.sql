-- Schema of TaskDetails.mdb, the task database that SolviNo keeps beside its exe.
CREATE TABLE CategoryMaster (CategoryId INTEGER PRIMARY KEY AUTOINCREMENT, Category TEXT NOT NULL);
CREATE TABLE StatusMaster (StatusId INTEGER PRIMARY KEY AUTOINCREMENT, Status TEXT NOT NULL);
INSERT INTO StatusMaster (Status) VALUES ('Not Started'), ('In Progress'), ('Completed'), ('Waiting on someone else'), ('Deferred');
CREATE TABLE TaskMaster (TaskId INTEGER PRIMARY KEY AUTOINCREMENT, Subject TEXT NOT NULL, StartDate DATETIME, DueDate DATETIME,
  CategoryId INTEGER REFERENCES CategoryMaster (CategoryId), StatusId INTEGER REFERENCES StatusMaster (StatusId), Reminder TEXT NOT NULL DEFAULT 'Off', Notes TEXT);
CREATE TABLE ReminderMaster (ReminderId INTEGER PRIMARY KEY AUTOINCREMENT, TaskId INTEGER REFERENCES TaskMaster (TaskId), ReminderType TEXT, ReminderDateTime DATETIME);
