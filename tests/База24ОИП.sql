-- Наименьшая база 24 ОИП: только таблицы и столбцы, которые читает U_ИмпортИз24ОИП. Лесничество 42/04, один договор.
CREATE TABLE [Текущий АРМ] (ter_org TEXT, id_leshoz TEXT);
CREATE TABLE [Реестр лесопользователей] (Id_LP TEXT, ter_org TEXT, id_leshoz TEXT, [Полное наименование победителя] TEXT,
  [Юридический  адрес] TEXT, [Полный почтовый адрес] TEXT, ИНН TEXT, [ОПФ краткое] TEXT, [ОПФ полное] TEXT);
CREATE TABLE Договора (Ter_org TEXT, id_leshoz TEXT, [Номер договора] TEXT, [Дата договора] DATE, Id_LP TEXT,
  [Основание пред участка] TEXT, IDK TEXT, LCH TEXT, SqrAll DOUBLE, Arenda INT, [кадастровый номер] TEXT, [Номер регистрации] TEXT,
  [Дата регистрации] DATE, [Наличие проекта освоения] YESNO, [Срок действия проекта] DATE, [Разработчик проекта] TEXT,
  [Дата выдачи положительного] DATE, dt DATE, [user] TEXT, [Номер акта приема-передачи] TEXT, [Дата акта приема-передачи] DATE,
  [отказ от права пользования] DATE, [истечение срока пользования] DATE, [прекращение деятельности] DATE,
  v5 DOUBLE, ЛЗ_3 DOUBLE, ЛЗ_4 DOUBLE, ЛЗ_5 DOUBLE, НЛЗ_7 DOUBLE, НЛЗ_8 DOUBLE, НЛЗ_9 DOUBLE, НЛЗ_10 DOUBLE);
CREATE TABLE Приложение6 (Ter_org TEXT, id_leshoz TEXT, [Номер договора] TEXT, [Дата договора] DATE, [Код строки] TEXT,
  [Объем нарушения] DOUBLE, [Сумма начисленного ущерба] DOUBLE);
CREATE TABLE Приложение5 (Ter_org TEXT, id_leshoz TEXT, [Номер договора] TEXT, [Дата договора] DATE, [Код строки] TEXT,
  [Среднегодовой объем] DOUBLE, Факт DOUBLE, [Сумма расходов] DOUBLE);
CREATE TABLE [Карточка аукционной единицы] (Ter_org TEXT, id_leshoz TEXT, [Номер договора] TEXT, [Дата договора] DATE,
  [Код строки] TEXT, ll1 DOUBLE, ll2 DOUBLE, ll4 DOUBLE, ll5 DOUBLE);
CREATE TABLE [Насаждений лесного участка] (Ter_org TEXT, id_leshoz TEXT, [Номер договора] TEXT, [Дата договора] DATE,
  [Молодняки площадь] DOUBLE, [Средневозрастные площадь] DOUBLE, [Приспевающие площадь] DOUBLE, [Спелые площадь] DOUBLE,
  [Молодняки запас] DOUBLE, [Средневозрастные запас] DOUBLE, [Приспевающие запас] DOUBLE, [Спелые запас] DOUBLE);
CREATE TABLE [АИС ГЛР] (id INT);
CREATE TABLE [Вид права] (id INT);

INSERT INTO [Текущий АРМ] VALUES ('42', '04');
INSERT INTO [Реестр лесопользователей] VALUES ('42044205009999', '42', '04', '  Тайга  ', 'г. Кемерово', 'г. Кемерово', '4205009999', 'ООО', 'Общество с ограниченной ответственностью');
INSERT INTO Договора (Ter_org, id_leshoz, [Номер договора], [Дата договора], Id_LP, [Основание пред участка], IDK, LCH, SqrAll, Arenda,
  [Наличие проекта освоения], [прекращение деятельности], v5)
VALUES ('42', '04', '1-24', '2023-02-01 00:00:00', '42044205009999', '2', '1', 'кв. 7', 55.5, 60, 0, '2024-03-01 00:00:00', 10);
INSERT INTO Приложение6 VALUES ('42', '04', '1-24', '2023-02-01 00:00:00', '0200', 3, 2000);
