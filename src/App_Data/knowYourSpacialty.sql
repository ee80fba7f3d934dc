-- Schema and seed data of the site's database (SQLite). The start and the tests make
-- App_Data/knowYourSpacialty.db from this file when it is missing.
CREATE TABLE VisitorCount (VisitorID INTEGER PRIMARY KEY AUTOINCREMENT, VisitorIP TEXT, VisitDate TEXT);
CREATE TABLE Governorate (MUD_ID INTEGER PRIMARY KEY, MUD_NAME TEXT);
CREATE TABLE Edara (MUD_ID INTEGER, IDARA_ID INTEGER PRIMARY KEY, IDARA_NAME TEXT);
CREATE TABLE schools (BCH_CODE INTEGER PRIMARY KEY, BCH_DESC TEXT, MUD_ID INTEGER, IDARA_ID INTEGER, STAGE_ID INTEGER);
CREATE TABLE StudentID (StudentCode INTEGER PRIMARY KEY AUTOINCREMENT, StudentName TEXT, MudName TEXT, SchoolName TEXT,
    IdaraName TEXT, SpecialEdu INTEGER, UserName TEXT, Password TEXT, RePassword TEXT, Email TEXT);
CREATE TABLE SurveyDmain (DomainID INTEGER PRIMARY KEY, DomainText TEXT, Domain_Decription TEXT, SpecialStudy TEXT);
CREATE TABLE SurveyItem (ItemNo INTEGER PRIMARY KEY, ItemCode TEXT, ItemText TEXT, ItemResultText TEXT, DomainID INTEGER);
CREATE TABLE SurveyItemsResponse (StudentCode INTEGER PRIMARY KEY, Ling01 INTEGER DEFAULT 0, Ling02 INTEGER DEFAULT 0,
    Logic01 INTEGER DEFAULT 0, Logic02 INTEGER DEFAULT 0, Natural01 INTEGER DEFAULT 0, Natural02 INTEGER DEFAULT 0);
CREATE TABLE StudentResult (StudentCode INTEGER, Domain_code INTEGER, Domain_Result INTEGER);
CREATE TABLE StudentCommunty (StudentCode INTEGER, Comment TEXT, CommentDate TEXT);
CREATE TABLE EndSurveyResponse (StudentCode INTEGER PRIMARY KEY, EndSurveyResponse INTEGER);

INSERT INTO Governorate VALUES (1, 'القاهرة'), (2, 'الجيزة');
INSERT INTO Edara VALUES (1, 11, 'إدارة شرق القاهرة'), (1, 12, 'إدارة غرب القاهرة'),
    (2, 21, 'إدارة شمال الجيزة'), (2, 22, 'إدارة جنوب الجيزة');
INSERT INTO schools VALUES
    (111, 'مدرسة شرق القاهرة الثانوية', 1, 11, 20), (112, 'مدرسة شرق القاهرة الإعدادية', 1, 11, 10),
    (121, 'مدرسة غرب القاهرة الثانوية', 1, 12, 20), (122, 'مدرسة غرب القاهرة الإعدادية', 1, 12, 10),
    (211, 'مدرسة شمال الجيزة الثانوية', 2, 21, 20), (212, 'مدرسة شمال الجيزة الإعدادية', 2, 21, 10),
    (221, 'مدرسة جنوب الجيزة الثانوية', 2, 22, 20), (222, 'مدرسة جنوب الجيزة الإعدادية', 2, 22, 10);
INSERT INTO SurveyDmain VALUES
    (1, 'اللغوي', 'القدرة على استخدام الكلمات قراءة وكتابة وحديثاً', 'أدبي'),
    (2, 'المنطقي الرياضي', 'القدرة على التفكير المنطقي واستخدام الأرقام', 'علمي رياضة'),
    (4, 'الطبيعي', 'القدرة على ملاحظة الطبيعة والكائنات الحية', 'علمي علوم');
-- The last item is the closing screen: reaching it sends SurveyItems to the scoring, and no
-- answer is stored for it.
INSERT INTO SurveyItem VALUES
    (1, 'Ling01', 'أحب قراءة الكتب والقصص', 'حب القراءة', 1),
    (2, 'Ling02', 'أستمتع بالكتابة والتعبير عن أفكاري', 'القدرة على التعبير بالكلمات', 1),
    (3, 'Logic01', 'أحب حل المسائل الحسابية', 'القدرة على الحساب', 2),
    (4, 'Logic02', 'أستمتع بالألغاز والتفكير المنطقي', 'التفكير المنطقي', 2),
    (5, 'Natural01', 'أحب مراقبة النباتات والحيوانات', 'حب الطبيعة', 4),
    (6, 'Natural02', 'أستمتع بإجراء التجارب العلمية', 'حب التجربة والملاحظة', 4),
    (7, 'End01', 'انتهت الأسئلة، اضغط أي زر لعرض النتيجة', '', 0);
