-- Schema of SolleVik's data files (SQLite, read through the OleDb stand-in in stubs/OleDb).
-- The build runs this one script to make every data file the code opens by name: Data\Sample.efd,
-- Data\CashFlow.mdb, the templates ef_data.mdb, DATA\SM_New_template.mdb, UserDataFile.mdb,
-- UserDataFile\TemplateSolleVik.mdb and Resource\FinanceDataTemplet9.eft.
-- It holds the tables and columns the code's SQL and DataRow code name. Types as the
-- stand-in reads them: TEXT (COLLATE NOCASE, as Jet compares text), INT (Jet Long), DOUBLE, CURRENCY,
-- DATETIME (stored as 'yyyy-MM-dd HH:mm:ss'), BIT (Jet Yes/No, read back as Boolean). A table whose
-- rows the code updates or deletes through OleDbCommandBuilder has a primary key; where the code
-- names none, an ID INTEGER PRIMARY KEY AUTOINCREMENT column is added.
-- Not here: the Backup_* tables, which frmSMUserDataFile_upgrade creates itself on the copied
-- template, and the columns frmSMUserDataFile_repair adds with ALTER TABLE (tbl_AccountsParameters
-- FieldFont3/FieldWidth3, tbl_general rateType, tbl_employee_Worked_Days Break/Earnings/Tips/ExpenseID).
-- Tables whose names the code builds at run time (C_<code>, D_<date>, Info<status>,
-- UserDefineReport<id>, gc_TableName.*) and tables behind SQL the code hides are not here either.

-- ===== Start and infrastructure =====

-- frmMDI_Load: Rows(0) is read on every start; FIRSTRUN set makes the first run add the owner.
-- DATAVERSION: the data version of the file (DatabaseModule.GetDataVersion); an older file holds
-- an older version, which frmSMUserDataFile_upgrade brings to this one.
CREATE TABLE [SYSTEMSETTING] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [FIRSTRUN] BIT,
    [CSVFILEBACKUPPATH] TEXT COLLATE NOCASE,
    [DATAVERSION] TEXT COLLATE NOCASE
);
INSERT INTO [SYSTEMSETTING] ([ID], [FIRSTRUN], [CSVFILEBACKUPPATH], [DATAVERSION]) VALUES (1, 1, NULL, '9.0');

-- frmMDI first run adds ('<program>\DATA\default.mdb', 'Owner', '1', Now).
CREATE TABLE [USERLOGIN] (
    [ID] TEXT COLLATE NOCASE PRIMARY KEY,
    [USERNAME] TEXT COLLATE NOCASE,
    [PASSWORD] TEXT COLLATE NOCASE,
    [CREATEDATE] DATETIME
);

-- AuditLog.WriteAuditEntry, UsageTelemetry
CREATE TABLE [TB_MENSAGENS_BOX] (
    [BOX_ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [BOX_TEXTO] INT,
    [MEMO1] TEXT COLLATE NOCASE,
    [MEMO2] TEXT COLLATE NOCASE,
    [MEMO3] TEXT COLLATE NOCASE,
    [USUARIO] TEXT COLLATE NOCASE,
    [DATA] DATETIME
);

-- WorkspaceHelpers (form positions, grid layouts, languages, colours, general options) and the
-- per-form menu and grid column rows that 27 files filter from LoadedItemTable. Empty: every read
-- keeps its defaults when no row is found.
CREATE TABLE [TblSetupOption] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [type] TEXT COLLATE NOCASE,
    [index] TEXT COLLATE NOCASE,
    [optionTable] TEXT COLLATE NOCASE,
    [optionElement] TEXT COLLATE NOCASE,
    [optionLeft] INT,
    [optionTop] INT,
    [optionWidth] INT,
    [optionHeight] INT,
    [optionStretch] BIT,
    [tableName] TEXT COLLATE NOCASE,
    [elementName] TEXT COLLATE NOCASE,
    [elementWidth] INT,
    [displayindex] INT,
    [width] INT,
    [zh] TEXT COLLATE NOCASE,
    [zt] TEXT COLLATE NOCASE,
    [en] TEXT COLLATE NOCASE,
    [option] TEXT COLLATE NOCASE,
    [primary] TEXT COLLATE NOCASE,
    [secondary] TEXT COLLATE NOCASE,
    [thirdly] TEXT COLLATE NOCASE,
    [fourthly] TEXT COLLATE NOCASE,
    [fifthly] TEXT COLLATE NOCASE,
    [value_b] BIT,
    [Visible] BIT,
    [IsVisible] BIT,
    [IS_VISIBLE] BIT,
    [ColumnVisible] BIT,
    [Show] BIT,
    [SHOW_YN] BIT,
    [ShowFlag] BIT,
    [GL_Show_Hide] BIT,
    [GL_Show_Hide_CheckBox] BIT,
    [DisplayMe] BIT,
    [是否可见] BIT,
    [ChkFlag] BIT,
    [FieldTF] BIT,
    [readonly] BIT,
    [BindingColumn] TEXT COLLATE NOCASE,
    [CallingFormName] TEXT COLLATE NOCASE,
    [CallingMenu] TEXT COLLATE NOCASE,
    [Caption_EN] TEXT COLLATE NOCASE,
    [Caption_JP] TEXT COLLATE NOCASE,
    [Caption_VN] TEXT COLLATE NOCASE,
    [CaptionCN] TEXT COLLATE NOCASE,
    [CaptionEN] TEXT COLLATE NOCASE,
    [cellstyle.alignment] TEXT COLLATE NOCASE,
    [ChineseCaption] TEXT COLLATE NOCASE,
    [CHNM] TEXT COLLATE NOCASE,
    [CHTM] TEXT COLLATE NOCASE,
    [CN] TEXT COLLATE NOCASE,
    [COLUMN_ID] TEXT COLLATE NOCASE,
    [COLUMN_LABEL] TEXT COLLATE NOCASE,
    [COLUMN_NAME] TEXT COLLATE NOCASE,
    [COLUMN_NAME_ENG] TEXT COLLATE NOCASE,
    [COLUMN_NAME_JPN] TEXT COLLATE NOCASE,
    [ColumnCaption] TEXT COLLATE NOCASE,
    [ColumnCName] TEXT COLLATE NOCASE,
    [ColumnCName_CN] TEXT COLLATE NOCASE,
    [ColumnEName] TEXT COLLATE NOCASE,
    [ColumnFRA] TEXT COLLATE NOCASE,
    [Columngrid] TEXT COLLATE NOCASE,
    [columnheader] TEXT COLLATE NOCASE,
    [columnheaderEnglish] TEXT COLLATE NOCASE,
    [ColumnID] TEXT COLLATE NOCASE,
    [ColumnIndex] TEXT COLLATE NOCASE,
    [ColumnLocal] TEXT COLLATE NOCASE,
    [columnname] TEXT COLLATE NOCASE,
    [ColumnSeq] TEXT COLLATE NOCASE,
    [ColumnTextEN] TEXT COLLATE NOCASE,
    [ColumnTextKH] TEXT COLLATE NOCASE,
    [ColumnTextVN] TEXT COLLATE NOCASE,
    [ColViewField] TEXT COLLATE NOCASE,
    [ControlName] TEXT COLLATE NOCASE,
    [DATAGRIDVIEW_NAME] TEXT COLLATE NOCASE,
    [DataGridViewColumnName] TEXT COLLATE NOCASE,
    [DataGridViewName] TEXT COLLATE NOCASE,
    [DN] TEXT COLLATE NOCASE,
    [en-US] TEXT COLLATE NOCASE,
    [en_group] TEXT COLLATE NOCASE,
    [EnglishCaption] TEXT COLLATE NOCASE,
    [ENGM] TEXT COLLATE NOCASE,
    [FIELD_NAME] TEXT COLLATE NOCASE,
    [FIELD_NAME_ENG] TEXT COLLATE NOCASE,
    [FieldID] TEXT COLLATE NOCASE,
    [FieldName] TEXT COLLATE NOCASE,
    [FieldText] TEXT COLLATE NOCASE,
    [FieldText_eng] TEXT COLLATE NOCASE,
    [FlexCellGridName] TEXT COLLATE NOCASE,
    [FLEXGRID] TEXT COLLATE NOCASE,
    [FORM] TEXT COLLATE NOCASE,
    [form_code] TEXT COLLATE NOCASE,
    [FORM_NAME] TEXT COLLATE NOCASE,
    [format] TEXT COLLATE NOCASE,
    [Formname] TEXT COLLATE NOCASE,
    [GD] TEXT COLLATE NOCASE,
    [GRID] TEXT COLLATE NOCASE,
    [grid_code] TEXT COLLATE NOCASE,
    [GridName] TEXT COLLATE NOCASE,
    [hdrEngName] TEXT COLLATE NOCASE,
    [hdrHebName] TEXT COLLATE NOCASE,
    [hdrName] TEXT COLLATE NOCASE,
    [HeaderTextEnglish] TEXT COLLATE NOCASE,
    [HeaderTextUserDefine] TEXT COLLATE NOCASE,
    [HeaderTextVietNamese] TEXT COLLATE NOCASE,
    [INDEXCODE] TEXT COLLATE NOCASE,
    [LG] TEXT COLLATE NOCASE,
    [M_OnlyID] TEXT COLLATE NOCASE,
    [MENU_TEXT_ENG] TEXT COLLATE NOCASE,
    [MENU_TEXT_ESP] TEXT COLLATE NOCASE,
    [MENU_TEXT_FRA] TEXT COLLATE NOCASE,
    [MenuName] TEXT COLLATE NOCASE,
    [MenuNameEn] TEXT COLLATE NOCASE,
    [PROGRAM_NAME] TEXT COLLATE NOCASE,
    [seq] TEXT COLLATE NOCASE,
    [Sort] TEXT COLLATE NOCASE,
    [SubTableName] TEXT COLLATE NOCASE,
    [TABLE_NAME] TEXT COLLATE NOCASE,
    [TaiwaneseCaption] TEXT COLLATE NOCASE,
    [TblName] TEXT COLLATE NOCASE,
    [TemplateName] TEXT COLLATE NOCASE,
    [TN] TEXT COLLATE NOCASE,
    [zh-CN] TEXT COLLATE NOCASE,
    [zh_group] TEXT COLLATE NOCASE,
    [zt_group] TEXT COLLATE NOCASE,
    [優CHT] TEXT COLLATE NOCASE,
    [列中文名] TEXT COLLATE NOCASE,
    [列权限] TEXT COLLATE NOCASE,
    [列英文名] TEXT COLLATE NOCASE,
    [列表名称] TEXT COLLATE NOCASE,
    [字段名称] TEXT COLLATE NOCASE,
    [窗体名称] TEXT COLLATE NOCASE,
    [语言字段] TEXT COLLATE NOCASE
);
-- frmSMNote keeps the note in this row's option column.
INSERT INTO [TblSetupOption] ([type], [index]) VALUES ('general', 'note');

-- Configuration.DateRangeStore: the accounting periods (A0001 start, A0004 end).
CREATE TABLE [TB10001] (
    [A0001] DATETIME PRIMARY KEY,
    [A0002] TEXT COLLATE NOCASE,
    [A0004] DATETIME
);

-- Security.RecordLookup: the rights (A0002) each user (A0001) holds (A0003).
CREATE TABLE [TB10004] (
    [A0001] TEXT COLLATE NOCASE,
    [A0002] TEXT COLLATE NOCASE,
    [A0003] BIT
);
-- The owner that frmMDI's first run adds holds every right the code checks: the function panel's
-- keys (those the panel reads from StringTable come out as ''), and the keys the jobs check.
INSERT INTO [TB10004] ([A0001], [A0002], [A0003]) VALUES
    ('Owner', '', 1), ('Owner', '13', 1), ('Owner', '0506', 1),
    ('Owner', '0601', 1), ('Owner', '0602', 1), ('Owner', '0603', 1), ('Owner', '0604', 1),
    ('Owner', '0605', 1), ('Owner', '0606', 1), ('Owner', '0607', 1), ('Owner', '0608', 1),
    ('Owner', '0701', 1), ('Owner', '0704', 1), ('Owner', '0705', 1), ('Owner', '0802', 1),
    ('Owner', '0803', 1), ('Owner', '0804', 1), ('Owner', '0805', 1), ('Owner', '0807', 1),
    ('Owner', 'AccessNotepad', 1), ('Owner', 'CanEditData', 1), ('Owner', 'MachineId', 1),
    ('Owner', 'btnNew', 1), ('Owner', 'btnEdit', 1), ('Owner', 'btnDelete', 1),
    ('Owner', 'Customers_NEW', 1), ('Owner', 'Customers_CHANGE', 1), ('Owner', 'Customers_DELETE', 1),
    ('Owner', 'GeneralJournalsPost', 1), ('Owner', 'GL_BILL_OF_ACCOUNT_LOCATE', 1),
    ('Owner', 'GLJOURNAL_DISTRI_VOUCHER', 1), ('Owner', 'GeneralLedger', 1), ('Owner', '505020', 1),
    ('Owner', '1123', 1), ('Owner', '10109', 1), ('Owner', '11793543', 1), ('Owner', '332745239', 1),
    ('Owner', '494810729', 1), ('Owner', '577738874', 1), ('Owner', '727638363', 1),
    ('Owner', '貨幣設定', 1), ('Owner', '單位設定', 1);

-- CodeTableLoaderAlt: code formats and the code list (TB90004, the grid of the vendor list, whose
-- dialog sets the vendor columns of its rows). CodeTableLoader lists the customers table.
-- TB10009: the code CodeTableLoader offers a new customer (frmCustomer_edit), one above the highest
-- number among the codes the customers table holds.
CREATE VIEW [TB10009] AS SELECT printf('%03d', COALESCE(MAX(CAST([customer_id] AS INTEGER)), 0) + 1) AS [A0001], 1 AS [A0002] FROM [customers];
CREATE TABLE [TB20016] (
    [A0001] TEXT COLLATE NOCASE,
    [A0002] INT
);
CREATE TABLE [TB90004] (
    [C0002] INT,
    [C0003] TEXT COLLATE NOCASE,
    [C0004] TEXT COLLATE NOCASE,
    [VendorID] TEXT COLLATE NOCASE,
    [strAbbr] TEXT COLLATE NOCASE,
    [strFull] TEXT COLLATE NOCASE,
    [VendorCCC] TEXT COLLATE NOCASE,
    [Địa chỉ] TEXT COLLATE NOCASE,
    [Điện thoại] TEXT COLLATE NOCASE,
    [Website] TEXT COLLATE NOCASE,
    [Ghi chú] TEXT COLLATE NOCASE,
    [customer_id] TEXT COLLATE NOCASE,
    [abbreviation] TEXT COLLATE NOCASE,
    [fullname] TEXT COLLATE NOCASE,
    [customer_type] TEXT COLLATE NOCASE,
    [address] TEXT COLLATE NOCASE,
    [phone] TEXT COLLATE NOCASE,
    [note] TEXT COLLATE NOCASE
);

-- DatabaseModule's cash-flow settings (CopyDataFromTable, FindSourceGraph).
CREATE TABLE [设置基本参数表] (
    [是否使用外币系统] TEXT COLLATE NOCASE,
    [是否使用本位币系统] TEXT COLLATE NOCASE,
    [币别名称] TEXT COLLATE NOCASE,
    [现金流量图表名称] TEXT COLLATE NOCASE
);

-- frmSMLocalOption: only the first row is read and updated.
CREATE TABLE [LocalOption] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [ControlBorderColor] TEXT COLLATE NOCASE,
    [DesktopBackgroundPicture] TEXT COLLATE NOCASE,
    [GridColor] TEXT COLLATE NOCASE,
    [GridHeaderBackColor] TEXT COLLATE NOCASE,
    [GridSelectionBackColor] TEXT COLLATE NOCASE,
    [GridTotalRowBackColor] TEXT COLLATE NOCASE
);
INSERT INTO [LocalOption] ([ID]) VALUES (1);

-- frmSMExit: the first row's BackupPath (empty: the desktop is offered) is read and saved.
CREATE TABLE [_UserSetting] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [BackupPath] TEXT COLLATE NOCASE
);
INSERT INTO [_UserSetting] ([ID], [BackupPath]) VALUES (1, NULL);

-- LegacyDataAccess.DatabaseHelper
CREATE TABLE [PP_UserRights] (
    [LoginId] TEXT COLLATE NOCASE,
    [ComputerName] TEXT COLLATE NOCASE,
    [DepositRights] DOUBLE,
    [LoanRights] DOUBLE
);

-- frmSMUserDataFile_new sets the first row's columns 1 and 2 (owner name, password hash) by
-- position in the copy of the template, so the template holds one row; frmUserDefineReport_new
-- reads DatabaseName.
CREATE TABLE [UserInfo] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [UserName] TEXT COLLATE NOCASE,
    [UserPassword] TEXT COLLATE NOCASE,
    [UserComputer] TEXT COLLATE NOCASE,
    [DatabaseName] TEXT COLLATE NOCASE
);
INSERT INTO [UserInfo] ([ID]) VALUES (1);

-- frmSMUserDataFile_new
CREATE TABLE [SysUserPopedom] (
    [UserPopedomID] INT,
    [UserID] TEXT COLLATE NOCASE,
    [UserName] TEXT COLLATE NOCASE,
    [Computer] TEXT COLLATE NOCASE,
    [EditTime] DATETIME
);

-- frmGLSetup: one row per step (1 to 7), stepdoneon empty until the step is done.
CREATE TABLE [GLSetup] (
    [stepnumber] INTEGER PRIMARY KEY,
    [stepdoneon] DATETIME
);
INSERT INTO [GLSetup] ([stepnumber], [stepdoneon]) VALUES (1, NULL), (2, NULL), (3, NULL), (4, NULL), (5, NULL), (6, NULL), (7, NULL);

-- frmGLSetup's step 5 wants exactly one row in Info<codw>; codw is empty, so in Info.
CREATE TABLE [Info] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [stepdoneon] DATETIME
);
INSERT INTO [Info] ([ID], [stepdoneon]) VALUES (1, NULL);

-- frmSMCheckAccountData
CREATE TABLE [Document] (
    [document_id] INTEGER PRIMARY KEY,
    [document_date] DATETIME,
    [document_active] BIT,
    [document_account_id] INT
);

-- frmAccountBook_codeBalance
CREATE TABLE [AccountSegAnalysis] (
    [SegMask] TEXT COLLATE NOCASE,
    [TranDate] DATETIME,
    [Amount] DOUBLE
);

-- DatabaseService: the literal table D_ (period detail).
CREATE TABLE [D_] (
    [FACTURA] TEXT COLLATE NOCASE,
    [rfccuenta] TEXT COLLATE NOCASE,
    [rfccodigo] TEXT COLLATE NOCASE,
    [debito] DOUBLE,
    [credito] DOUBLE,
    [debito_niif] DOUBLE,
    [credito_niif] DOUBLE,
    [debito_ext] DOUBLE,
    [credito_ext] DOUBLE,
    [debito_niif_ext] DOUBLE,
    [credito_niif_ext] DOUBLE,
    [tipo_de_cambio] BIT
);

-- ===== Feature tables =====

-- frmAccountBook_codeBalance  [builder ins]
CREATE TABLE [acc_codebalance] (
    [BEGINCREDIT] DOUBLE,
    [BEGINDEBIT] DOUBLE,
    [closing] DOUBLE,
    [codebalance] TEXT COLLATE NOCASE,
    [COMPANY] DATETIME,
    [CREDIT] DOUBLE,
    [Currency] TEXT COLLATE NOCASE,
    [DEBIT] DOUBLE,
    [descriptions] TEXT COLLATE NOCASE,
    [ENDINGCREDIT] DOUBLE,
    [ENDINGDEBIT] DOUBLE,
    [GINNING] DOUBLE,
    [IsSumRow] BIT,
    [ord] TEXT COLLATE NOCASE
);
-- frmGLInformation
CREATE TABLE [acc_Detail] (
    [id] INT
);
-- frmGLInformation
CREATE TABLE [acc_General] (
    [accountID] INT,
    [assignDate] DATETIME,
    [Creator] TEXT COLLATE NOCASE,
    [documentID] INT,
    [UnPost] BIT
);
-- frmAccountBook_codeBalance
CREATE TABLE [acc_transaction] (
    [CODEBALANCE] TEXT COLLATE NOCASE,
    [Currency] TEXT COLLATE NOCASE,
    [DESCRIPTION] DOUBLE
);
-- frmAccountBook_codeBalance,frmAccountBook_qtySubsidiaryLedger,frmSMCheckAccountData
CREATE TABLE [Account] (
    [account_date_begin] DATETIME,
    [account_date_end] DATETIME,
    [account_id] INT,
    [AccountCode] TEXT COLLATE NOCASE,
    [Accountdate] DATETIME,
    [AccountDateOrder] DATETIME,
    [AggrMonthOpenBalance] DOUBLE,
    [Amount] DOUBLE,
    [Beg] TEXT COLLATE NOCASE,
    [CreditAmount] DOUBLE,
    [CreditQty] DOUBLE,
    [DebitAmount] DOUBLE,
    [DebitQty] DOUBLE,
    [OpenBalanceCredit] DOUBLE,
    [OpenBalanceDebit] DOUBLE,
    [SegMask] TEXT COLLATE NOCASE,
    [TranDate] DATETIME
);
-- frmGLCode_default lists the classes of type 4 (revenue and expense; its Load needs one) for the
-- carry-forward: in the set-up data file, the classes 4 and 5 of its small chart of accounts.
CREATE TABLE [Account_Class] (
    [intClassPKey] INT,
    [intClassType] INT,
    [strClassCode] TEXT COLLATE NOCASE,
    [strClassName] TEXT COLLATE NOCASE
);
INSERT INTO [Account_Class] ([intClassPKey], [intClassType], [strClassCode], [strClassName])
    SELECT * FROM (SELECT 4, 4, '4', 'Revenue' UNION ALL SELECT 5, 4, '5', 'Expenses')
    WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
-- frmAccountBook_subsidiaryLedger
CREATE TABLE [AccountCodes] (
    [code] TEXT COLLATE NOCASE,
    [codeAcc] TEXT COLLATE NOCASE,
    [del] TEXT COLLATE NOCASE,
    [level] INT,
    [mahiat] TEXT COLLATE NOCASE,
    [text] TEXT COLLATE NOCASE
);
-- frmGLCloseCurrentPeriod  [builder ins+upd]
CREATE TABLE [AccountingPeriod] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [accrual_kb] DOUBLE,
    [asset_depreciation_inc_kb] DOUBLE,
    [bank_rate] DOUBLE,
    [bank_rate_vhd] TEXT COLLATE NOCASE,
    [ccdc_inc_kb] DOUBLE,
    [close] INT,
    [create_date] DATETIME,
    [difference_exchange_kb] DOUBLE,
    [end_date] DATETIME,
    [end_of_month_exchange_kb] DOUBLE,
    [exchange_rate] DOUBLE,
    [exchange_rate_VHD] DOUBLE,
    [fix_rate_vhd] TEXT COLLATE NOCASE,
    [fix_rate_VHD_button] TEXT COLLATE NOCASE,
    [hosting_kb] DOUBLE,
    [is_current] BIT,
    [name] TEXT COLLATE NOCASE,
    [start_date] DATETIME,
    [transfer_pay_kb] DOUBLE
);
-- frmSMAdjustCodeStructure  [builder ins?]
CREATE TABLE [ACCOUNTS] (
    [ACCOUNT_NO] TEXT COLLATE NOCASE,
    [ACCOUNT_TYPE_ID] INT
);
-- DatabaseService (PostAccumulatedBalances builds its delete and update commands: a key is needed)
CREATE TABLE [ACUMULACION_RESUMEN] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [acumulado] DOUBLE,
    [codigo] TEXT COLLATE NOCASE,
    [credito] DOUBLE,
    [credito_base] DOUBLE,
    [credito_ext] DOUBLE,
    [credito_niif] DOUBLE,
    [credito_niif_ext] DOUBLE,
    [debito] DOUBLE,
    [debito_base] DOUBLE,
    [debito_ext] DOUBLE,
    [debito_niif] DOUBLE,
    [debito_niif_ext] DOUBLE,
    [saldo] DOUBLE,
    [saldo_niif] DOUBLE,
    [tasa_cambio] DOUBLE
);
-- frmAsset_edit
CREATE TABLE [AdjustmentWayOfAcntngTable] (
    [AdjustmentWayOfAcntngName] TEXT COLLATE NOCASE
);
-- frmAsset_edit
CREATE TABLE [AssetCssfctnTable] (
    [AssetCssfctnName] TEXT COLLATE NOCASE
);
-- frmAsset_edit
CREATE TABLE [AssetCurrentStatusTable] (
    [AssetCurrentStatusName] TEXT COLLATE NOCASE
);
-- frmAsset_edit
CREATE TABLE [AssetTypeTable] (
    [AssetTypeName] TEXT COLLATE NOCASE
);
-- frmAuditItem_userDefine2  [builder del]
CREATE TABLE [audit_item] (
    [item] TEXT COLLATE NOCASE PRIMARY KEY
);
-- frmAuditItem_userDefine2
CREATE TABLE [audit_record] (
    [item] TEXT COLLATE NOCASE
);
-- VoucherDb  [builder ins?]
CREATE TABLE [Audit_Trail] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT
);
-- frmAuditItem_UserDefineName,frmAuditItem_userDefine2_edit  [builder upd]
-- frmAuditItem_userDefine2_edit adds and updates the items (type 1); frmAuditItem_UserDefineName
-- reads and updates the names of the two user-defined items in the first row, which it never adds.
CREATE TABLE [auditItem] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [DESCRIPTION] TEXT COLLATE NOCASE,
    [type] INT,
    [userDefine1Name] TEXT COLLATE NOCASE,
    [userDefine2] TEXT COLLATE NOCASE UNIQUE,
    [userDefine2Name] TEXT COLLATE NOCASE
);
INSERT INTO [auditItem] ([ID], [type]) VALUES (1, 0);
-- DatabaseService  [builder ins+upd]
CREATE TABLE [calculosaldosiniciales] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [codigo] TEXT COLLATE NOCASE,
    [credito] DOUBLE,
    [credito_ext] DOUBLE,
    [credito_niif] DOUBLE,
    [credito_niif_ext] DOUBLE,
    [cuenta] TEXT COLLATE NOCASE,
    [debito] DOUBLE,
    [debito_ext] DOUBLE,
    [debito_niif] DOUBLE,
    [debito_niif_ext] DOUBLE,
    [rfccuenta] TEXT COLLATE NOCASE,
    [saldo_INIciales] DOUBLE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [CASH_CHEQUEBOOK] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [CQ_BankAcctCode] TEXT COLLATE NOCASE,
    [CQ_ChequeNo] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [CASH_CURRENCY] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [CU_Active] INT,
    [CU_ActualBuyForEx] INT,
    [CU_ActualDollarVariation] INT,
    [CU_ActualSellForEx] TEXT COLLATE NOCASE,
    [CU_CurrencyCode] TEXT COLLATE NOCASE,
    [CU_HomeCurrency] INT,
    [CU_Name] TEXT COLLATE NOCASE
);
-- frmUserDefineReport_formulaWizard, frmCashFlow_distributeVoucher: the cash-flow items
CREATE TABLE [CashFlow] (
    [CFCO] TEXT COLLATE NOCASE,
    [CFCOAMT] DOUBLE,
    [CFND] TEXT COLLATE NOCASE
);
INSERT INTO [CashFlow] ([CFCO], [CFND]) VALUES ('11', '營業活動之現金流入'), ('12', '營業活動之現金流出'), ('21', '投資活動之現金流入'), ('22', '投資活動之現金流出'), ('31', '籌資活動之現金流入'), ('32', '籌資活動之現金流出');
-- frmUserDefineReport_formulaWizard
CREATE TABLE [CashFlowItem] (
    [CFITCO] TEXT COLLATE NOCASE,
    [CFITND] TEXT COLLATE NOCASE,
    [seq] INT
);
-- frmSMInputGLCode
CREATE TABLE [ChartOfAccounts] (
    [GLCode] TEXT COLLATE NOCASE,
    [IsDetail] INT,
    [SubGroup1] TEXT COLLATE NOCASE,
    [VoucherDate] DATETIME
);
-- NumberSpeller
CREATE TABLE [codw] (
    [codw] TEXT COLLATE NOCASE
);
-- frmUserDefineReport  [builder ins]
CREATE TABLE [Column] (
    [BalEndDay] TEXT COLLATE NOCASE,
    [BalFormula] TEXT COLLATE NOCASE,
    [BalFromDay] TEXT COLLATE NOCASE,
    [ColumnCode] TEXT COLLATE NOCASE,
    [ColumnNameChi] TEXT COLLATE NOCASE,
    [ColumnNameChn] TEXT COLLATE NOCASE,
    [ColumnNameEng] TEXT COLLATE NOCASE,
    [CreditEndDay] TEXT COLLATE NOCASE,
    [CreditFormula] TEXT COLLATE NOCASE,
    [CreditFromDay] TEXT COLLATE NOCASE,
    [DCRFormula1] TEXT COLLATE NOCASE,
    [DCRFormula2] TEXT COLLATE NOCASE,
    [DCRFormula3] TEXT COLLATE NOCASE,
    [DCRFormula4] TEXT COLLATE NOCASE,
    [DebitEndDay] TEXT COLLATE NOCASE,
    [DebitFormula] TEXT COLLATE NOCASE,
    [DebitFromDay] TEXT COLLATE NOCASE,
    [Description1] TEXT COLLATE NOCASE,
    [Description10] TEXT COLLATE NOCASE,
    [Description2] TEXT COLLATE NOCASE,
    [Description3] TEXT COLLATE NOCASE,
    [Description4] TEXT COLLATE NOCASE,
    [Description5] TEXT COLLATE NOCASE,
    [Description6] TEXT COLLATE NOCASE,
    [Description7] TEXT COLLATE NOCASE,
    [Description8] TEXT COLLATE NOCASE,
    [Description9] TEXT COLLATE NOCASE,
    [ReportID] INT
);
-- VoucherDb  [builder upd]
CREATE TABLE [COMPANY] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [Serial] TEXT COLLATE NOCASE,
    [TRULYENABLED] BIT,
    [REFRESHTIME] INT,
    [EXCHANGERATE] DOUBLE,
    [DECIMALPLACES] INT
);
-- The voucher settings row VoucherDb reads and saves (Rows(0)), holding the values it falls back to.
INSERT INTO [COMPANY] ([ID], [Serial], [TRULYENABLED], [REFRESHTIME], [EXCHANGERATE], [DECIMALPLACES]) VALUES (1, 'True', 1, 40, 4, 5);
-- frmAccountBook_qtyGeneralLedger_filter
CREATE TABLE [conSelectRangeDate] (
    [conRangeDate] DATETIME
);
-- DatabaseService  [builder ins+upd]
CREATE TABLE [contabilidades] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [acumulado] DOUBLE,
    [ano_cerrado] INT,
    [codigo] TEXT COLLATE NOCASE,
    [credito] DOUBLE,
    [credito_base] INT,
    [credito_base_niif] DOUBLE,
    [credito_ext] DOUBLE,
    [credito_ext_acum] DOUBLE,
    [credito_niif] DOUBLE,
    [credito_niif_ext] DOUBLE,
    [credito_niif_ext_acum] DOUBLE,
    [debito] DOUBLE,
    [debito_base] INT,
    [debito_base_niif] DOUBLE,
    [debito_ext] DOUBLE,
    [debito_ext_acum] DOUBLE,
    [debito_niif] DOUBLE,
    [debito_niif_ext] DOUBLE,
    [debito_niif_ext_acum] DOUBLE,
    [fecha] DATETIME,
    [fecha_entrada] DATETIME,
    [saldo] DOUBLE,
    [saldo_niif] DOUBLE
);
-- frmAccountBook_trialBalance_filter: the currencies of frmSMCurrency (SM_Currency), which the
-- other book filters list too; DisplayName is filled in by the filter.
CREATE VIEW [CURKIND] AS SELECT [CurrencyID] AS [MaLoaiTien], [CurrencyName] AS [TenLoaiTien], '' AS [DisplayName] FROM [SM_Currency];
-- frmGLInitiateCompanyAccount  [builder upd]
CREATE TABLE [Customer] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [chr_AccountCode] TEXT COLLATE NOCASE,
    [chr_MainCode] TEXT COLLATE NOCASE,
    [CostCode] TEXT COLLATE NOCASE
);
-- frmCustomer  [builder del]
-- frmCustomer_edit (insert, update) and frmCustomer (delete), by customer_id
CREATE TABLE [customers] (
    [customer_id] TEXT COLLATE NOCASE PRIMARY KEY,
    [abbreviation] TEXT COLLATE NOCASE,
    [fullname] TEXT COLLATE NOCASE,
    [customer_type] TEXT COLLATE NOCASE,
    [address] TEXT COLLATE NOCASE,
    [phone] TEXT COLLATE NOCASE,
    [website] TEXT COLLATE NOCASE,
    [note] TEXT COLLATE NOCASE
);
-- frmAccountBook_codeBalance  [builder ins]
CREATE TABLE [DailyBalance] (
    [Beg] TEXT COLLATE NOCASE,
    [SegMask] TEXT COLLATE NOCASE,
    [TotalDBalanceClose] DOUBLE,
    [TotalDBalanceOpen] DOUBLE,
    [TotalDMovement] DOUBLE,
    [TotalMBalanceClose] DOUBLE,
    [TotalMBalanceOpen] DOUBLE,
    [TotalMMovement] DOUBLE,
    [TranDate] TEXT COLLATE NOCASE
);
-- frmGLPeriod  [builder ins]
CREATE TABLE [DateDefault] (
    [YearEndDate] DATETIME,
    [YearStartDate] DATETIME
);
-- frmEmployee_edit
CREATE TABLE [Department] (
    [Department] TEXT COLLATE NOCASE
);
-- frmAsset_edit
CREATE TABLE [DepartmentTable] (
    [DepartmentName] TEXT COLLATE NOCASE
);
-- frmGLJournalDigest  [builder del+upd]
CREATE TABLE [digest] (
    [cDigest] TEXT COLLATE NOCASE PRIMARY KEY,
    [iLastUpdateDate] TEXT COLLATE NOCASE
);
-- frmEmployee  [builder del]
CREATE TABLE [dm_nv] (
    [ma_nv] TEXT COLLATE NOCASE PRIMARY KEY
);
-- frmEmployee
CREATE TABLE [dmdt] (
    [coitem] TEXT COLLATE NOCASE
);
-- frmSMInputGLCode
CREATE TABLE [DVCodeNumber] (
    [Caption] TEXT COLLATE NOCASE,
    [Code] TEXT COLLATE NOCASE,
    [IsDetail] BIT,
    [IsOwnerCode] BIT,
    [TreeViewCode] TEXT COLLATE NOCASE
);
-- frmEmployee_edit  [builder ins+upd]
CREATE TABLE [Employee] (
    [CompanyPhone] TEXT COLLATE NOCASE,
    [Department] TEXT COLLATE NOCASE,
    [EmployeeID] TEXT COLLATE NOCASE PRIMARY KEY,
    [FirstName] TEXT COLLATE NOCASE,
    [LastName] TEXT COLLATE NOCASE,
    [Notes] TEXT COLLATE NOCASE,
    [Title] TEXT COLLATE NOCASE,
    [Type] TEXT COLLATE NOCASE
);
-- frmEmployee_edit
CREATE TABLE [Employee type] (
    [Type] TEXT COLLATE NOCASE
);
-- frmSMCheckAccountData  [builder upd]
CREATE TABLE [Entry] (
    [entry_account_id] INT,
    [entry_account_id_len] INT,
    [entry_id] INTEGER PRIMARY KEY AUTOINCREMENT,
    [entry_item_id] INT,
    [entry_item_id_len] TEXT COLLATE NOCASE,
    [entry_item_valid] BIT,
    [entry_document_id] INT
);
-- VoucherDb
CREATE TABLE [FA_Group_Code] (
    [GroupCode] TEXT COLLATE NOCASE
);
-- frmGLInitialData_TrialBalance: the opening trial balance, the opening balances of the last-level
-- accounts in t_gl_initial_data on their side (d_c true: debit).
CREATE VIEW [facTrialBalance] AS
    SELECT [subj_code], [subj_name_c],
        CASE WHEN [d_c] IN ('True', '1', '-1') THEN [g_year1period1] END AS [debit],
        CASE WHEN [d_c] IN ('True', '1', '-1') THEN NULL ELSE [g_year1period1] END AS [credit]
    FROM [t_gl_initial_data] WHERE [is_last_level] <> 0 ORDER BY [subj_code];
-- VoucherDb
CREATE TABLE [FIXED_ASSTNO] (
    [CurrentDate] DATETIME,
    [SerialNo] TEXT COLLATE NOCASE
);
-- frmGLCloseCurrentPeriod
CREATE TABLE [FMConfig] (
    [free_forward_close] DATETIME
);
-- frmFRReport_preview  [builder upd]
CREATE TABLE [FormatPrintReports] (
    [DefaultReportData] TEXT COLLATE NOCASE,
    [Description] TEXT COLLATE NOCASE,
    [ReportData] TEXT COLLATE NOCASE,
    [ReportName] TEXT COLLATE NOCASE PRIMARY KEY
);
-- One layout per report name the account books' print buttons pass (ShowReport); the layout is
-- FastReport XML whose first connection the preview points at the data file.
INSERT INTO [FormatPrintReports] ([ReportName], [Description], [ReportData], [DefaultReportData])
SELECT column1, column1, l, l FROM (VALUES ('rptGeneralLedger.frx'), ('rptGeneralLedger_PageBreak.frx'), ('T04/Report_accountBook_codeBalance.frx'), ('Pub99001_reports\threeremain1.frf'),
    ('rptBook_AccountBook_subsidiaryLedger'), ('rptBook_AccountBook_subsidiaryLedger_PageBreak'), ('AccountBook_qtySubsidiaryLedger'), ('AccountBook_qtySubsidiaryLedger_pagebreak')),
    (SELECT '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>' AS l);
-- frmGLJournal_filter
CREATE TABLE [FXACCN] (
    [AccountID] INT,
    [AccountID_en] TEXT COLLATE NOCASE
);
-- frmGLJournal_filter
CREATE TABLE [FXCURR] (
    [CurrencyID] INT,
    [CurrencyID_en] TEXT COLLATE NOCASE
);
-- frmGLJournal_filter
CREATE TABLE [FXDEPT] (
    [DepartmentID] INT,
    [DepartmentID_en] TEXT COLLATE NOCASE
);
-- frmGLJournal_filter
CREATE TABLE [FXJOURD] (
    [journalid] TEXT COLLATE NOCASE,
    [accountingdate] DATETIME,
    [remark] TEXT COLLATE NOCASE,
    [docmaker] TEXT COLLATE NOCASE,
    [docauditor] TEXT COLLATE NOCASE,
    [digest] TEXT COLLATE NOCASE,
    [accountid] TEXT COLLATE NOCASE,
    [currencyid] TEXT COLLATE NOCASE,
    [companyid] TEXT COLLATE NOCASE,
    [departmentid] INT,
    [employeeid] TEXT COLLATE NOCASE,
    [userdefine1] TEXT COLLATE NOCASE,
    [userdefine2] TEXT COLLATE NOCASE,
    [debitamount] DOUBLE,
    [debitammount2] DOUBLE,
    [creditamount] DOUBLE,
    [creditammount2] DOUBLE
);
-- frmGLCloseForwardProfit
CREATE TABLE [GeneralCodeF] (
    [CLBal] DOUBLE,
    [ClosingDate] DATETIME,
    [CodeClass] TEXT COLLATE NOCASE,
    [CodeNo] TEXT COLLATE NOCASE,
    [codetype] TEXT COLLATE NOCASE,
    [GLCloseRevenueCostCode] TEXT COLLATE NOCASE,
    [LastBal] DOUBLE
);
-- frmGLCloseForwardProfit  [builder ins]
CREATE TABLE [GeneralD] (
    [CLBal] DOUBLE,
    [CodeNo] TEXT COLLATE NOCASE,
    [CRAmount] DOUBLE,
    [CreationDate] DATETIME,
    [Currency] TEXT COLLATE NOCASE,
    [DRAmount] DOUBLE,
    [ExchangeRate] DOUBLE,
    [LastBal] DOUBLE,
    [Period] DOUBLE,
    [strDigest] TEXT COLLATE NOCASE,
    [TCRAmount] DOUBLE,
    [TDRAmount] DOUBLE,
    [Vnumber] TEXT COLLATE NOCASE
);
-- frmGLCloseForwardProfit  [builder ins]
CREATE TABLE [GeneralF] (
    [Auditor] BIT,
    [CreationDate] DATETIME,
    [GeneralDate] DATETIME,
    [PostDate] DATETIME,
    [Posted] BIT,
    [PostID] TEXT COLLATE NOCASE,
    [strDigest] TEXT COLLATE NOCASE,
    [Supervisor] BIT,
    [TCLAmount] INT,
    [Vnumber] TEXT COLLATE NOCASE
);
-- frmAccountBook_subsidiaryLedger
CREATE TABLE [GeneralLedger] (
    [code] TEXT COLLATE NOCASE,
    [correspondingPerson] TEXT COLLATE NOCASE,
    [credit] DOUBLE,
    [date2] DATETIME,
    [debit] DOUBLE,
    [ID] INT,
    [Num] TEXT COLLATE NOCASE,
    [sj] TEXT COLLATE NOCASE,
    [text] TEXT COLLATE NOCASE,
    [user2] TEXT COLLATE NOCASE
);
-- frmGLCloseForwardProfit
CREATE TABLE [GeneralTemp] (
    [CLBal] DOUBLE,
    [CodeNo] TEXT COLLATE NOCASE,
    [CRAmount] DOUBLE,
    [Currency] TEXT COLLATE NOCASE,
    [DRAmount] DOUBLE,
    [ExchangeRate] DOUBLE,
    [LastBal] DOUBLE,
    [TCLAmount] DOUBLE,
    [TCRAmount] DOUBLE,
    [TDRAmount] DOUBLE
);
-- frmGLJournal_batchPost
CREATE TABLE [GL_Activity_Log_VW] (
    [Activity_End_Datetime] DATETIME,
    [Ref_Sub_Id] INT
);
-- frmGLJournal_batchPost
CREATE TABLE [GL_Adjustment_Hdr_Dtl_VW] (
    [Adjustment_Hdr_Dtl_Id] INT,
    [Bank_Recon_Ind] TEXT COLLATE NOCASE,
    [Comment] TEXT COLLATE NOCASE,
    [Comp_Cde] TEXT COLLATE NOCASE,
    [Nar_Line_1] TEXT COLLATE NOCASE,
    [Nar_Line_2] TEXT COLLATE NOCASE,
    [Nar_Line_3] TEXT COLLATE NOCASE,
    [Post_DateTime] DATETIME,
    [Posted_Ind] INT,
    [Status] TEXT COLLATE NOCASE,
    [Subsys_Hdr_Id] INT,
    [Trans_Amount] DOUBLE,
    [Trans_Date] DATETIME
);
-- frmGLInitiateCompanyAccount  [builder ins?]
CREATE TABLE [GL_Analysis_TB] (
    [intAnalysis_MainGroup_FK] INT,
    [intAnalysis_pk] INT,
    [intAnalysisDefaultSerialNumber] INT,
    [ITEM_DEFGRDVISIBLE] TEXT COLLATE NOCASE,
    [ITEM_DEFWIDTH] TEXT COLLATE NOCASE,
    [strAnalysisName] TEXT COLLATE NOCASE
);
-- frmGLJournal_batchPost
CREATE TABLE [Gl_Checkbook_Accounts] (
    [Chart_Account_Cde] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [GL_ChildGroup_Level_3_TB] (
    [bolChildGroupIsUsed] BIT,
    [intChildGroup_FK] INT,
    [intChildGroup_pk] INTEGER PRIMARY KEY AUTOINCREMENT,
    [intGLGroup_FK] INT,
    [intGLGroupCode_pk] INT,
    [intLineNum] INT,
    [intMainGroup_FK] INT,
    [intSubGroupCode_pk] INT,
    [intSubGroupId_FK] INT,
    [intSubMainGroup_FK] INT,
    [intSubMainGroup_pk] INT,
    [intUserAddingCode] INT,
    [strChildGroupName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins?]
CREATE TABLE [GL_ChildGroup_TB] (
    [bolChildGroupIsUsed] BIT,
    [intChildGroup_pk] INT,
    [intGLGroup_FK] INT,
    [intGLGroupCode_pk] INT,
    [intLineNum] INT,
    [intMainGroup_FK] INT,
    [intSubGroupCode_pk] INT,
    [intSubGroupId_FK] INT,
    [intSubMainGroup_FK] INT,
    [intSubMainGroup_pk] INT,
    [intUserAddingCode] INT,
    [strChildGroupName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins?]
CREATE TABLE [GL_GroupsTB] (
    [bolGLSubGroupInContainBank] BIT,
    [bolGLSubGroupInContainCash] BIT,
    [bolGLSubGroupInContainCustomer] BIT,
    [bolGLSubGroupInContainStocks] BIT,
    [bolGLSubGroupInContainSupplier] BIT,
    [bolGLSubGroupInInCashFlows] BIT,
    [bolGLSubGroupIsCasualIncome] BIT,
    [bolGLSubGroupIsCurrentAssets] BIT,
    [bolGLSubGroupIsCurrentLiabilities] BIT,
    [bolGLSubGroupIsDepreciationAssets] BIT,
    [bolGLSubGroupIsDirectExpenses] BIT,
    [bolGLSubGroupIsFixedAssets] BIT,
    [bolGLSubGroupIsIndirectExpenses] BIT,
    [bolGLSubGroupIsOwnerEquity] BIT,
    [bolIsClosingStock] BIT,
    [bolIsPurchases] BIT,
    [bolIsSales] BIT,
    [GroupColumn7] TEXT COLLATE NOCASE,
    [GroupColumn8] TEXT COLLATE NOCASE,
    [GroupColumn9] TEXT COLLATE NOCASE,
    [intGLGroupCode_pk] INT,
    [intGroupType] INT,
    [intMainGroup_FK] INT,
    [intSubGroupCode_pk] INT,
    [intSubGroupId_FK] INT,
    [intSubMainGroup_pk] INT,
    [intSubMainGroupDefaultSerialNumber] INT,
    [intUserAddingCode] INT,
    [strGLGroupName] TEXT COLLATE NOCASE,
    [strGLSubGroupPartName] TEXT COLLATE NOCASE,
    [strSubGroupName] TEXT COLLATE NOCASE,
    [StrSubMainGroupName] TEXT COLLATE NOCASE,
    [SubGroupColumn22] TEXT COLLATE NOCASE,
    [SubGroupColumn23] TEXT COLLATE NOCASE,
    [SubGroupColumn24] TEXT COLLATE NOCASE,
    [SubGroupColumn25] TEXT COLLATE NOCASE,
    [SubGroupColumn26] TEXT COLLATE NOCASE,
    [SubGroupColumn27] TEXT COLLATE NOCASE,
    [SubGroupColumn28] TEXT COLLATE NOCASE,
    [SubMainGroupColumn6] TEXT COLLATE NOCASE,
    [SubMainGroupColumn7] TEXT COLLATE NOCASE,
    [SubMainGroupColumn8] TEXT COLLATE NOCASE,
    [SubMainGroupColumn9] TEXT COLLATE NOCASE
);
-- frmGLJournal_batchPost  [builder ins]
CREATE TABLE [GL_Journal_Hdr_Dtl_VW] (
    [ActionChoice] BIT,
    [Adjustment_Hdr_Dtl_Id] INT,
    [Bank_Recon_Ind] TEXT COLLATE NOCASE,
    [Comment] TEXT COLLATE NOCASE,
    [Comp_Cde] TEXT COLLATE NOCASE,
    [Journal_Type_Cde] TEXT COLLATE NOCASE,
    [Nar_Line_1] TEXT COLLATE NOCASE,
    [Nar_Line_2] TEXT COLLATE NOCASE,
    [Nar_Line_3] TEXT COLLATE NOCASE,
    [Status] TEXT COLLATE NOCASE,
    [Subsys_Hdr_Id] INT,
    [Trans_Amount] DOUBLE,
    [Trans_Date] DATETIME
);
-- frmGLInitiateCompanyAccount  [builder ins?]
CREATE TABLE [GL_MainGroupsTB] (
    [intBusinessTypeCode_FK] INT,
    [intMaingroupcode_pk] INT,
    [strMaingroupName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins?]
CREATE TABLE [GL_SubGroupTB] (
    [intGLGroup_FK] INT,
    [intGLGroupCode_pk] INT,
    [intMainGroup_FK] INT
);
-- frmGLInitiateCompanyAccount  [builder ins?]
CREATE TABLE [GL_SubMainGroup_TB] (
    [intGLGroup_FK] INT,
    [intGLGroupCode_pk] INT,
    [intMainGroup_FK] INT,
    [intSubGroupCode_pk] INT,
    [intSubGroupId_FK] INT
);
-- frmGLJournal_edit_getBalance
CREATE TABLE [GLAccBal] (
    [cCode] TEXT COLLATE NOCASE,
    [Choose] BIT,
    [intPrice] DOUBLE,
    [intValue] DOUBLE,
    [iYear] DOUBLE,
    [mUnumericValue] DOUBLE,
    [strPercentage] DOUBLE
);
-- frmGLJournal_edit_getBalance
CREATE TABLE [GLAccBook] (
    [cCode] TEXT COLLATE NOCASE,
    [iPeriod] DOUBLE,
    [iYear] DOUBLE,
    [mc] TEXT COLLATE NOCASE,
    [md] TEXT COLLATE NOCASE
);
-- frmGLSetup step 2: the account set's home currency, which frmGLInitiateCompanyAccount (the step's
-- dialog) writes active into SysCurrencyTB (from a business template) or CASH_CURRENCY (from an old
-- data file).
CREATE VIEW [GLAccount] AS SELECT [CurrencyCode], [CurrencyStatus] AS [IsOperating] FROM [SysCurrencyTB]
    UNION ALL SELECT [CU_CurrencyCode], [CU_Active] FROM [CASH_CURRENCY];
-- frmGLJournal_edit_getBalance,frmGLSetup
CREATE TABLE [GLCode] (
    [cCode] TEXT COLLATE NOCASE,
    [cName] TEXT COLLATE NOCASE,
    [GLAcckind] INT,
    [iDirection] DOUBLE,
    [isForeign] INT,
    [IsNominated] BIT
);
-- frmGLJournal,frmGLJournal_batchAudit
CREATE TABLE [GLJournal] (
    [Attachments] TEXT COLLATE NOCASE,
    [AuditBy] TEXT COLLATE NOCASE,
    [Audited] BIT,
    [CreditTotal] DOUBLE,
    [DateAudited] DATETIME,
    [DebitTotal] DOUBLE,
    [ID] INT,
    [Posted] TEXT COLLATE NOCASE,
    [PostedBy] TEXT COLLATE NOCASE,
    [PreparedBy] TEXT COLLATE NOCASE,
    [Remark] TEXT COLLATE NOCASE,
    [Summary] TEXT COLLATE NOCASE,
    [VoucherDate] DATETIME,
    [VoucherNo] TEXT COLLATE NOCASE,
    [凭证ID] INT,
    [凭证日期] DATETIME,
    [凭证编号] TEXT COLLATE NOCASE,
    [CodeID] TEXT COLLATE NOCASE,
    [strJournalID] TEXT COLLATE NOCASE,
    [journalid] TEXT COLLATE NOCASE,
    [accountingdate] DATETIME,
    [Audit] TEXT COLLATE NOCASE,
    [PostedDate] DATETIME,
    [IsPosted] BIT,
    [GLBatchEntryID_init] TEXT COLLATE NOCASE,
    [AuthEmp] TEXT COLLATE NOCASE
);
-- The field settings that the header menu of frmGLJournal's voucher list (GLJournal's columns)
-- offers: each column under its own name, as the grid heads it, shown. The menu picks them by LG and
-- GD, the form's and the grid's Name as the program reads them: ''.
INSERT INTO [TblSetupOption] ([LG], [GD], [FieldID], [FieldName], [FieldText], [FieldTF])
    SELECT '', '', [name], [name], [name], 1 FROM pragma_table_info('GLJournal');
-- frmGLSetup step 3 and finish: the period that frmGLPeriod (the step's dialog) keeps in DateDefault,
-- current and not closed.
CREATE VIEW [GLPeriod] AS SELECT *, 1 AS [IsCurrentPeriod], 0 AS [IsClosed] FROM [DateDefault];
-- frmGLCloseCurrentPeriod  [builder upd]
CREATE TABLE [GLVoucher] (
    [account_period_uid] TEXT COLLATE NOCASE PRIMARY KEY,
    [accrual_kb] DOUBLE,
    [asset_depreciation_inc_kb] DOUBLE,
    [bank_rate] DOUBLE,
    [ccdc_inc_kb] DOUBLE,
    [difference_exchange_kb] DOUBLE,
    [end_of_month_exchange_kb] DOUBLE,
    [exchange_rate] DOUBLE,
    [exchange_rate_VHD] DOUBLE,
    [hosting_kb] DOUBLE,
    [name] TEXT COLLATE NOCASE,
    [post] BIT,
    [reclose_forward] BIT,
    [transfer_pay_kb] DOUBLE,
    [voucher_number] TEXT COLLATE NOCASE
);
-- VoucherDb
CREATE TABLE [ItemMaster] (
    [ItemCode] TEXT COLLATE NOCASE
);
-- frmUserDefineReport_formulaWizard
CREATE TABLE [ItemType] (
    [ITCO] TEXT COLLATE NOCASE,
    [ITND] TEXT COLLATE NOCASE,
    [Step] TEXT COLLATE NOCASE,
    [StepCode] TEXT COLLATE NOCASE
);
-- ITCO is one of the item types the wizard's Enter button turns into a formula keyword.
INSERT INTO [ItemType] ([ITCO], [ITND]) VALUES ('Column', 'Amount and movement'), ('ColumnName', 'Amount and name'), ('CashFlow', 'Cash flow'), ('CashFlowItem', 'Cash flow item'), ('AMTfDate', 'Amount by date'), ('AMTfAcc', 'Amount by account');
-- frmSMAdjustCodeStructure  [builder upd]
CREATE TABLE [JOURN_ENTRY_SUBACCS] (
    [JOURN_ENTRY_SUBACCS_ID] TEXT COLLATE NOCASE PRIMARY KEY,
    [JOURN_ENTRY_SUBACCS_NO_1] DOUBLE,
    [JOURN_ENTRY_SUBACCS_NO_10] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_11] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_12] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_13] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_14] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_15] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_2] DOUBLE,
    [JOURN_ENTRY_SUBACCS_NO_3] DOUBLE,
    [JOURN_ENTRY_SUBACCS_NO_4] DOUBLE,
    [JOURN_ENTRY_SUBACCS_NO_5] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_6] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_7] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_8] TEXT COLLATE NOCASE,
    [JOURN_ENTRY_SUBACCS_NO_9] TEXT COLLATE NOCASE
);
-- frmGLJournal_batchPost  [builder ins]
CREATE TABLE [Journal_Type_VW] (
    [Chrt_Account_Cde] TEXT COLLATE NOCASE,
    [Journal_Type_Cde] TEXT COLLATE NOCASE
);
-- frmAsset_edit
CREATE TABLE [LayPlaceTable] (
    [LayPlaceName] TEXT COLLATE NOCASE
);
-- DatabaseService
CREATE TABLE [lisdetallado] (
    [antcredito] DOUBLE,
    [antdebito] DOUBLE,
    [codigo] TEXT COLLATE NOCASE,
    [cuenta] TEXT COLLATE NOCASE,
    [formaparte] TEXT COLLATE NOCASE,
    [grupo_cuenta] TEXT COLLATE NOCASE,
    [orden] INT,
    [RecId] INT,
    [rfccuenta] TEXT COLLATE NOCASE
);
-- frmUserDefineReport_formulaWizard
CREATE TABLE [MathFunction] (
    [MFCO] TEXT COLLATE NOCASE,
    [MFCODE] TEXT COLLATE NOCASE,
    [MFND] TEXT COLLATE NOCASE
);
-- MFCO is the function as g/ExpressionEvaluator reads it, MFCODE the number of its parameters.
INSERT INTO [MathFunction] ([MFCO], [MFND], [MFCODE]) VALUES ('ROUND', 'Round', '2'), ('TRUNC', 'Truncate', '1'), ('ABS', 'Absolute value', '1'), ('SUM', 'Sum', '0'), ('AVG', 'Average', '0'), ('MAX', 'Maximum', '0'), ('MIN', 'Minimum', '0'), ('ROOT', 'Square root', '1');
-- frmAsset_edit
CREATE TABLE [MeasureUnitTable] (
    [Content] TEXT COLLATE NOCASE,
    [MeasureUnit] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE
);
-- frmUserDefineReport_formulaWizard
CREATE TABLE [MiscFunction] (
    [MFMETHOD] TEXT COLLATE NOCASE,
    [MFNM] TEXT COLLATE NOCASE,
    [MFPARA] TEXT COLLATE NOCASE
);
INSERT INTO [MiscFunction] ([MFNM], [MFMETHOD], [MFPARA]) VALUES ('IFF', 'IFF', 'condition,value if 1,value if not'), ('NIFF', 'NIFF', 'condition'), ('ALL_0', 'ALL_0', 'values'), ('NOT_ALL_0', 'NOT_ALL_0', 'values');
-- frmCustomer
CREATE TABLE [move_accounts] (
    [customer_id] TEXT COLLATE NOCASE,
    [id] INT
);
-- frmSMCheckAccountData  [builder ins+upd]
CREATE TABLE [Operation] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [operation_generate] TEXT COLLATE NOCASE,
    [operation_type] INT
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [ParameterSetupTB] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [BusinessTypeCode] TEXT COLLATE NOCASE,
    [FirstGradeLength] TEXT COLLATE NOCASE,
    [ForthGradeLength] TEXT COLLATE NOCASE,
    [SecondGradeLength] TEXT COLLATE NOCASE,
    [ThirdGradeLength] TEXT COLLATE NOCASE
);
-- DatabaseService
CREATE TABLE [parametros_auditoria] (
    [quemadordesdefecha] DATETIME
);
-- DatabaseService
CREATE TABLE [parametros_estado] (
    [paramest] TEXT COLLATE NOCASE
);
-- DatabaseService  [builder upd]
CREATE TABLE [parametros_niif] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [ULTIMA_VEZ_CALCULADOS_CONTABILIDAD] DATETIME
);
-- frmGLPeriod_browse: the periods that frmGLPeriod (the setup wizard's step 3) keeps in DateDefault,
-- numbered in the order they were kept.
CREATE VIEW [Period] AS SELECT [rowid] AS [Period], [YearStartDate] AS [StartDate], [YearEndDate] AS [EndDate] FROM [DateDefault];
-- frmSMCompanySetup  [builder ins+upd]
CREATE TABLE [PrintCheckSetup] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [Address] TEXT COLLATE NOCASE,
    [BusinessType] TEXT COLLATE NOCASE,
    [City] TEXT COLLATE NOCASE,
    [CompanyName] TEXT COLLATE NOCASE,
    [ContactName] TEXT COLLATE NOCASE,
    [Country] TEXT COLLATE NOCASE,
    [County] TEXT COLLATE NOCASE,
    [Email] TEXT COLLATE NOCASE,
    [Fax] TEXT COLLATE NOCASE,
    [FederalTaxID] TEXT COLLATE NOCASE,
    [Phone] TEXT COLLATE NOCASE,
    [State] TEXT COLLATE NOCASE,
    [StateTaxID] TEXT COLLATE NOCASE,
    [WebSite] TEXT COLLATE NOCASE,
    [Zip] TEXT COLLATE NOCASE
);
-- frmUserDefineReport  [builder ins]
CREATE TABLE [Report] (
    [Description] TEXT COLLATE NOCASE,
    [FilePath] TEXT COLLATE NOCASE,
    [GroupID] INT,
    [IsDeleted] BIT,
    [LastModifyTime] DATETIME,
    [Rank] TEXT COLLATE NOCASE,
    [ReportCode] TEXT COLLATE NOCASE,
    [ReportID] INT,
    [ReportName] TEXT COLLATE NOCASE,
    [ReportNameChi] TEXT COLLATE NOCASE
);
-- frmUserDefineReport_new  [builder ins]
CREATE TABLE [ReportColType] (
    [BackColor] TEXT COLLATE NOCASE,
    [BorderBottomColor] TEXT COLLATE NOCASE,
    [BorderBottomWeight] TEXT COLLATE NOCASE,
    [BorderLeftColor] TEXT COLLATE NOCASE,
    [BorderLeftWeight] TEXT COLLATE NOCASE,
    [BorderRightColor] TEXT COLLATE NOCASE,
    [BorderRightWeight] TEXT COLLATE NOCASE,
    [BorderTopColor] TEXT COLLATE NOCASE,
    [BorderTopWeight] TEXT COLLATE NOCASE,
    [ColWidth] TEXT COLLATE NOCASE,
    [Comment] TEXT COLLATE NOCASE,
    [ExcelEndCol] TEXT COLLATE NOCASE,
    [ExcelEndRow] TEXT COLLATE NOCASE,
    [ExcelStartCol] TEXT COLLATE NOCASE,
    [ExcelStartRow] TEXT COLLATE NOCASE,
    [Font] TEXT COLLATE NOCASE,
    [FontSize] TEXT COLLATE NOCASE,
    [ForeColor] TEXT COLLATE NOCASE,
    [Format] TEXT COLLATE NOCASE,
    [HorizontalAlignment] TEXT COLLATE NOCASE,
    [NumberFormat] TEXT COLLATE NOCASE,
    [ReportColNumber] INT,
    [ReportNumber] INT,
    [TabOrder] INT,
    [TabStop] TEXT COLLATE NOCASE,
    [VerticalAlignment] TEXT COLLATE NOCASE,
    [Wordwrap] TEXT COLLATE NOCASE
);
-- frmUserDefineReport_new, frmUserDefineReport_manage  [builder ins+del]
CREATE TABLE [ReportNumber] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [ActiveReport] BIT,
    [CompanyCode] INT,
    [DatabaseName] TEXT COLLATE NOCASE,
    [DefineDate] DATETIME,
    [ReportName] TEXT COLLATE NOCASE,
    [ReportName1] TEXT COLLATE NOCASE,
    [ReportName2] TEXT COLLATE NOCASE,
    [ReportName3] TEXT COLLATE NOCASE,
    [ReportNumber] INT,
    [TableName] TEXT COLLATE NOCASE
);
INSERT INTO [ReportNumber] ([ID], [ActiveReport], [CompanyCode], [ReportName], [ReportName1], [ReportName2], [ReportName3], [ReportNumber], [TableName]) VALUES (1, 1, 2000, '财务报表', '财务报表', '财务报表', '财务报表', 1, '');
-- frmUserDefineReport_manage: the report list. Column 0 is the report's number, 2 flags the
-- system reports, 3 and 4 name the report's table, 5 is the source its delete runs against.
CREATE VIEW [fn_user_reports] AS SELECT [ReportNumber], [ReportName] AS [report_name], [ActiveReport], [DatabaseName], [TableName], 'ReportNumber WHERE ID = ' || [ID] AS [DeleteSource] FROM [ReportNumber];
-- frmSMCurrency  [builder upd]
CREATE TABLE [SM_Currency] (
    [CurrencyID] TEXT COLLATE NOCASE PRIMARY KEY,
    [CurrencyIDPredefined] TEXT COLLATE NOCASE,
    [CurrencyName] TEXT COLLATE NOCASE,
    [ExchangeRate] DOUBLE,
    [IsBaseCurrency] BIT,
    [DataTypeId] INT,
    [IsOutOfSysFlag] INT,
    [CreateDateTime] DATETIME,
    [LastUpdateDateTime] DATETIME
);
-- frmSMUserPermission  [builder ins+upd]
-- frmSMUserPermission: one row per user and right (the right is named after its check box).
CREATE TABLE [sm_permission] (
    [permission_code] TEXT COLLATE NOCASE,
    [permission_value] BIT,
    [usercode] TEXT COLLATE NOCASE,
    PRIMARY KEY ([usercode], [permission_code])
);
-- frmSMUnit  [builder ins+upd]
CREATE TABLE [SM_UNIT] (
    [Active] BIT NOT NULL DEFAULT 1,
    [Description] TEXT COLLATE NOCASE,
    [SORTING] TEXT COLLATE NOCASE,
    [UNIT_ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [UNIT_NO] TEXT COLLATE NOCASE
);
-- frmSMUserPermission: the user list, whose grid column it names UserCode: the users of
-- tblUserCreation (the sample's owner), UserInfo (a new data file's owner) and those
-- frmSMUserPermission_newUser adds.
CREATE VIEW [SM_User] AS SELECT [UserName] AS [UserCode] FROM [tblUserCreation] UNION SELECT [UserName] FROM [UserInfo] WHERE [UserName] <> '' UNION SELECT [mUserName] FROM [tbSMUserPermission];
-- frmGLSetup
-- The company that frmSMCompanySetup keeps in PrintCheckSetup.
CREATE VIEW [SMCompany] AS SELECT * FROM [PrintCheckSetup];
-- frmUserDefineReport
CREATE TABLE [SMSCompanyReportPeriod] (
    [ReportDate] DATETIME,
    [ReportDateString] TEXT COLLATE NOCASE
);
-- frmAsset_edit
CREATE TABLE [StaffTable] (
    [StaffName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins]
CREATE TABLE [StdGL_Analysis_TB] (
    [intAnalysis_MainGroup_FK] INT,
    [intAnalysis_pk] INT,
    [intAnalysisDefaultSerialNumber] INT,
    [ITEM_DEFGRDVISIBLE] TEXT COLLATE NOCASE,
    [ITEM_DEFWIDTH] TEXT COLLATE NOCASE,
    [strAnalysisName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [StdGL_ChildGroup_TB] (
    [bolChildGroupIsUsed] BIT,
    [intChildGroup_pk] INTEGER PRIMARY KEY AUTOINCREMENT,
    [intLineNum] INT,
    [intSubMainGroup_FK] INT,
    [intUserAddingCode] INT,
    [strChildGroupName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [StdGL_GroupsTB] (
    [bolIsClosingStock] BIT,
    [bolIsPurchases] BIT,
    [bolIsSales] BIT,
    [GroupColumn7] TEXT COLLATE NOCASE,
    [GroupColumn8] TEXT COLLATE NOCASE,
    [GroupColumn9] TEXT COLLATE NOCASE,
    [intGLGroupCode_pk] INTEGER PRIMARY KEY AUTOINCREMENT,
    [intGroupType] INT,
    [strGLGroupName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [StdGL_MainGroupTB] (
    [intMaingroupcode_pk] INTEGER PRIMARY KEY AUTOINCREMENT,
    [strMaingroupName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [StdGL_SubGroupTB] (
    [bolGLSubGroupInContainBank] BIT,
    [bolGLSubGroupInContainCash] BIT,
    [bolGLSubGroupInContainCustomer] BIT,
    [bolGLSubGroupInContainStocks] BIT,
    [bolGLSubGroupInContainSupplier] BIT,
    [bolGLSubGroupInInCashFlows] BIT,
    [bolGLSubGroupIsCasualIncome] BIT,
    [bolGLSubGroupIsCurrentAssets] BIT,
    [bolGLSubGroupIsCurrentLiabilities] BIT,
    [bolGLSubGroupIsDepreciationAssets] BIT,
    [bolGLSubGroupIsDirectExpenses] BIT,
    [bolGLSubGroupIsFixedAssets] BIT,
    [bolGLSubGroupIsIndirectExpenses] BIT,
    [bolGLSubGroupIsOwnerEquity] BIT,
    [bolIsClosingStock] BIT,
    [bolIsPurchases] BIT,
    [bolIsSales] BIT,
    [intGroupType] INT,
    [intSubGroupCode_pk] INTEGER PRIMARY KEY AUTOINCREMENT,
    [strGLSubGroupPartName] TEXT COLLATE NOCASE,
    [strSubGroupName] TEXT COLLATE NOCASE,
    [SubGroupColumn22] TEXT COLLATE NOCASE,
    [SubGroupColumn23] TEXT COLLATE NOCASE,
    [SubGroupColumn24] TEXT COLLATE NOCASE,
    [SubGroupColumn25] TEXT COLLATE NOCASE,
    [SubGroupColumn26] TEXT COLLATE NOCASE,
    [SubGroupColumn27] TEXT COLLATE NOCASE,
    [SubGroupColumn28] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [StdGL_SubMainGroup_TB] (
    [dtDateAdding] DATETIME,
    [intSubGroupId_FK] INT,
    [intSubMainGroup_pk] INTEGER PRIMARY KEY AUTOINCREMENT,
    [intSubMainGroupDefaultSerialNumber] INT,
    [intUserAddingCode] INT,
    [StrSubMainGroupName] TEXT COLLATE NOCASE,
    [SubMainGroupColumn6] TEXT COLLATE NOCASE,
    [SubMainGroupColumn7] TEXT COLLATE NOCASE,
    [SubMainGroupColumn8] TEXT COLLATE NOCASE,
    [SubMainGroupColumn9] TEXT COLLATE NOCASE
);
-- frmUserDefineReport_formulaWizard
CREATE TABLE [StepCode] (
    [Step] TEXT COLLATE NOCASE,
    [StepCode] TEXT COLLATE NOCASE
);
-- frmAccountBook_qtySubsidiaryLedger  [builder ins]
CREATE TABLE [subject] (
    [code] TEXT COLLATE NOCASE,
    [con1] TEXT COLLATE NOCASE,
    [con7] TEXT COLLATE NOCASE,
    [con8] TEXT COLLATE NOCASE,
    [con9] TEXT COLLATE NOCASE,
    [exp] TEXT COLLATE NOCASE,
    [length] TEXT COLLATE NOCASE,
    [measure] TEXT COLLATE NOCASE,
    [name] TEXT COLLATE NOCASE
);
-- frmGLInformation: the code lengths that the setup wizard's step 2 keeps, one row a level, each
-- level's parent the level above it.
CREATE VIEW [sys_codeLevel] AS
    SELECT 1 AS [levelId], [FirstGradeLength] AS [Length], NULL AS [ParentID] FROM [ParameterSetupTB]
    UNION ALL SELECT 2, [SecondGradeLength], 1 FROM [ParameterSetupTB]
    UNION ALL SELECT 3, [ThirdGradeLength], 2 FROM [ParameterSetupTB]
    UNION ALL SELECT 4, [ForthGradeLength], 3 FROM [ParameterSetupTB];
-- frmGLInformation: the account set starts with the first period kept in DateDefault.
CREATE VIEW [sys_General] AS SELECT [YearStartDate] AS [startTime] FROM [DateDefault];
-- frmCustomer_edit
CREATE TABLE [syscode] (
    [code_caption] TEXT COLLATE NOCASE,
    [code_str] TEXT COLLATE NOCASE,
    [code_type] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount  [builder ins+upd]
CREATE TABLE [SysCurrencyTB] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [bolMultiBy] BIT,
    [CurrencyCode] TEXT COLLATE NOCASE,
    [CurrencyName] TEXT COLLATE NOCASE,
    [CurrencyNotes] TEXT COLLATE NOCASE,
    [CurrencyStatus] INT,
    [intCurrencyUnitCount] INT,
    [intOrderNum] INT
);
-- frmGLCode_default  [builder ins+upd]
CREATE TABLE [System_Default] (
    [intAccountClassPKey] INT PRIMARY KEY,
    [strGLAdjustExchange] TEXT COLLATE NOCASE,
    [strGLCloseRevenueExpense] TEXT COLLATE NOCASE
);
-- frmSMAdjustCodeStructure  [builder ins?]
CREATE TABLE [SYSTEM_EXTENSIONS] (
    [EXT_TEXT] TEXT COLLATE NOCASE,
    [OLE_TYPE] TEXT COLLATE NOCASE
);
-- frmGLInitialData; frmGLInitialData_auditItem (currency to initial_rate)  [builder upd]
CREATE TABLE [t_gl_initial_data] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [d_c] TEXT COLLATE NOCASE,
    [d_mm] TEXT COLLATE NOCASE,
    [d_yy] TEXT COLLATE NOCASE,
    [g_year1period1] DOUBLE,
    [g_year1period10] TEXT COLLATE NOCASE,
    [g_year1period11] TEXT COLLATE NOCASE,
    [g_year1period2] TEXT COLLATE NOCASE,
    [g_year1period3] DOUBLE,
    [g_year1period4] TEXT COLLATE NOCASE,
    [g_year1period5] TEXT COLLATE NOCASE,
    [g_year1period6] TEXT COLLATE NOCASE,
    [g_year1period7] TEXT COLLATE NOCASE,
    [g_year1period8] TEXT COLLATE NOCASE,
    [g_year1period9] TEXT COLLATE NOCASE,
    [is_auditted] BIT,
    [is_changed] BIT,
    [is_last_level] BIT,
    [rec_id] INT,
    [subj_code] TEXT COLLATE NOCASE,
    [subj_name_c] TEXT COLLATE NOCASE,
    [currency] TEXT COLLATE NOCASE,
    [year_qty] TEXT COLLATE NOCASE,
    [year_rate] TEXT COLLATE NOCASE,
    [debit_qty] TEXT COLLATE NOCASE,
    [debit_rate] TEXT COLLATE NOCASE,
    [credit_qty] TEXT COLLATE NOCASE,
    [credit_rate] TEXT COLLATE NOCASE,
    [initial_qty] TEXT COLLATE NOCASE,
    [initial_rate] TEXT COLLATE NOCASE
);
-- frmAccountBook_qtySubsidiaryLedger_filter
CREATE TABLE [T_Opened_Year] (
    [OpenedDate] DATETIME
);
-- frmSMRegisterPay  [builder ins+upd]
CREATE TABLE [t_register_pay_info] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [c_pay_end_date] TEXT COLLATE NOCASE,
    [c_pay_start_date] TEXT COLLATE NOCASE,
    [c_register_id] TEXT COLLATE NOCASE,
    [feixiangma] TEXT COLLATE NOCASE
);
-- DatabaseService
CREATE TABLE [tab_consecutivos_reversos] (
    [codigo] TEXT COLLATE NOCASE,
    [desde] TEXT COLLATE NOCASE,
    [hasta] TEXT COLLATE NOCASE
);
-- DatabaseService  [builder upd]
CREATE TABLE [tabconsecutivos] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [codigo] TEXT COLLATE NOCASE,
    [contador] TEXT COLLATE NOCASE,
    [longitudcontrolesp1] DOUBLE,
    [longitudcontrolesp2] DOUBLE,
    [longitudcontrolnumero] DOUBLE,
    [longitudcontrolprefijo] DOUBLE,
    [rfccuenta] INT,
    [ultima_vez_renovado] TEXT COLLATE NOCASE
);
-- frmGLCloseForwardProfit
CREATE TABLE [TableInfo] (
    [CodeClass] TEXT COLLATE NOCASE
);
-- frmDepartment
CREATE TABLE [tbAccounts] (
    [DepartmentID] INT,
    [lkpDepartmentID] INT
);
-- frmDepartment  [builder del]
CREATE TABLE [tbDepartments] (
    [DepartmentName] TEXT COLLATE NOCASE PRIMARY KEY
);
-- frmAsset, frmAsset_edit, frmAsset_delete: the asset cards  [builder ins+del+upd]
CREATE TABLE [tblAssetList] (
    [permission reduced] BIT,
    [Reduce date] DATETIME,
    [Reduce description] TEXT COLLATE NOCASE,
    [Reduce responsible person] TEXT COLLATE NOCASE,
    [Reduce type] TEXT COLLATE NOCASE,
    [资产编号] TEXT COLLATE NOCASE PRIMARY KEY,
    [资产名称] TEXT COLLATE NOCASE,
    [资产类型] TEXT COLLATE NOCASE,
    [八位型号] TEXT COLLATE NOCASE,
    [八位厂家] TEXT COLLATE NOCASE,
    [厂商] TEXT COLLATE NOCASE,
    [建造日期] DATETIME,
    [数量] DOUBLE,
    [计量单位] TEXT COLLATE NOCASE,
    [单价] DOUBLE,
    [入账日期] DATETIME,
    [使用年限] DOUBLE,
    [折旧方式] TEXT COLLATE NOCASE,
    [资产原值] DOUBLE,
    [净残值率] DOUBLE,
    [净残值] DOUBLE,
    [增加方式] TEXT COLLATE NOCASE,
    [目前状况] TEXT COLLATE NOCASE,
    [存放地点] TEXT COLLATE NOCASE,
    [使用部门] TEXT COLLATE NOCASE,
    [保存责任人] TEXT COLLATE NOCASE,
    [String1] TEXT COLLATE NOCASE,
    [String2] TEXT COLLATE NOCASE,
    [备注] TEXT COLLATE NOCASE
);
-- frmAsset_edit: its duplicate-code check reads the asset cards' codes under this name.
CREATE VIEW [AssetCardTable] AS SELECT [资产编号] AS [AssetCardID] FROM [tblAssetList];
-- frmFRVoucher_preview
CREATE TABLE [tblCompanies] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT
);
-- frmGLCloseCurrentPeriod_undo
CREATE TABLE [tblGLAccountPeriod] (
    [dtmPeriodEnd] DATETIME,
    [dtmPeriodStart] DATETIME,
    [lngFPID] INT
);
-- frmGLCloseCurrentPeriod_undo  [builder del]
CREATE TABLE [tblGLGeneralLedgerMaster] (
    [blnPosted] BIT,
    [lngFPID] INTEGER PRIMARY KEY AUTOINCREMENT
);
-- frmGLCloseCurrentPeriod_undo
CREATE TABLE [tblGLGeneralLedgerMasterHistory] (
    [lngFPID] INT
);
-- frmGLCloseCurrentPeriod_undo  [builder upd]
CREATE TABLE [tblGSCompany] (
    [blnCanReOpen] BIT,
    [dtmDateLastMonthEnd] DATETIME,
    [lngFPID] INTEGER PRIMARY KEY AUTOINCREMENT
);
-- frmGLInitiateCompanyAccount
CREATE TABLE [tblMNCBusinessType] (
    [BusinessTypeCode] TEXT COLLATE NOCASE,
    [BusinessTypeNameEN] TEXT COLLATE NOCASE,
    [BusinessTypeNameVN] TEXT COLLATE NOCASE,
    [Language] INT
);
-- The setup wizard's step 2 needs one business type to choose (its template row below).
INSERT INTO [tblMNCBusinessType] ([BusinessTypeCode], [BusinessTypeNameEN], [BusinessTypeNameVN], [Language]) VALUES ('1', 'General', 'General', 0);
-- frmAsset_delete
CREATE TABLE [tblStaffInfoList] (
    [ID] INT,
    [Name] TEXT COLLATE NOCASE
);
-- frmSMChangePassword  [builder upd]
-- frmSMChangePassword: the logged-in user's row; in the sample file the owner's password '1' (as
-- frmMDI's first run gives it), kept as PasswordHasher.HashPassword('1', 'YOUR_ENCRYPTION_KEY'). A new
-- data file's owner is the one frmSMUserDataFile_new writes.
CREATE TABLE [tblUserCreation] (
    [UserName] TEXT COLLATE NOCASE PRIMARY KEY,
    [UserPassword] TEXT COLLATE NOCASE
);
INSERT INTO [tblUserCreation] ([UserName], [UserPassword]) SELECT 'Owner', '927e88f61408053c3893c742febeb80c032526898df199b2da395acd08d96742'
    WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
-- frmFRVoucher_preview,frmGLJournal  [builder del+upd]
CREATE TABLE [tblVouchers] (
    [blnIsDeleted] BIT,
    [Journal] TEXT COLLATE NOCASE,
    [strReportCopies] TEXT COLLATE NOCASE,
    [strReportRecordsInPage] TEXT COLLATE NOCASE,
    [strVoucherID] TEXT COLLATE NOCASE PRIMARY KEY,
    [dtmDate] DATETIME
);
-- frmAccountBook_trialBalance_filter: the months that have vouchers, each as its first day
CREATE VIEW [COMMON] AS SELECT DISTINCT substr([dtmDate], 1, 7) || '-01' AS [DateCommon] FROM [tblVouchers] WHERE [dtmDate] IS NOT NULL;
-- frmFRVoucher_preview keeps each voucher layout's copies and lines per page here, under the layout
-- name: the layouts the print menus of the voucher list (frmGLJournal) and the voucher query
-- (frmGLJournal_query) name.
INSERT INTO [tblVouchers] ([strVoucherID], [blnIsDeleted], [strReportCopies], [strReportRecordsInPage])
SELECT column1, 0, '1', '10' FROM (VALUES
    ('0'), ('1'), ('2'), ('3'), ('4'), ('5'), ('6'), ('7'), ('8'), ('13'), ('14'), ('16'), ('18'),
    ('19'), ('20'), ('21'), ('23'), ('99'), ('CASH_FLOW_STATEMENT'), ('Chung tu nhat ky chung'),
    ('gl_analyze_byacct1'), ('gl_analyze_bysakd'), ('gl_analyze_bytk1_vcct'),
    ('gl_chide_byacct_fund'), ('gl_chide_bytk_vcct'), ('gl_Tradeacct1'), ('PAY_ORDER_IN_VND'),
    ('PAY_ORDER_IN_VUSD'), ('template_bctk'), ('voucher_A.Voucher_data'),
    ('voucher_A.Voucher_data_Body'), ('VOUCHER_GL_ENGLISH_GENERAL'),
    ('VOUCHER_GL_ENGLISH_INVOICE_GENERAL'), ('VOUCHER_GL_ENGLISH_INVOICE_XLII'),
    ('VOUCHER_GL_VIETNAMESE_ACCOUNTS'), ('VOUCHER_GL_VIETNAMESE_BANK'),
    ('VOUCHER_GL_VIETNAMESE_BILL_NO_PRICE'), ('VOUCHER_GL_VIETNAMESE_CASH'),
    ('VOUCHER_GL_VIETNAMESE_DEBT_COLLECTION'), ('VOUCHER_GL_VIETNAMESE_FEE_RENTAL'),
    ('VOUCHER_GL_VIETNAMESE_LABOR_FEE'), ('VOUCHER_GL_VIETNAMESE_LOAN'),
    ('VOUCHER_GL_VIETNAMESE_REIMBURSEMENT'), ('voucher_I'), ('voucher_I_en.VoucherDetail'),
    ('voucher_I_vn.ChungTu'), ('voucher_II'), ('voucher_III'), ('voucher_IV'), ('voucher_IX'),
    ('voucher_V'), ('voucher_VI'), ('voucher_VII'), ('voucher_VIII'));
-- frmFRVoucher_preview  [builder upd]
CREATE TABLE [tblVouchers_Reports] (
    [blnIsDeleted] BIT,
    [strDefinition] TEXT COLLATE NOCASE,
    [strDefinition_Default] TEXT COLLATE NOCASE,
    [strReportName] TEXT COLLATE NOCASE,
    [strVoucherName] TEXT COLLATE NOCASE PRIMARY KEY
);
-- The same voucher layouts' FastReport XML, whose first connection the preview points at the data file.
INSERT INTO [tblVouchers_Reports] ([strVoucherName], [strReportName], [blnIsDeleted], [strDefinition], [strDefinition_Default])
SELECT column1, column1, 0, l, l FROM (SELECT [strVoucherID] AS column1 FROM [tblVouchers] WHERE [strReportCopies] IS NOT NULL),
    (SELECT '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>' AS l);
-- frmGLJournal  [builder del]; Tracking.DatabaseHelper, frmAccountBook_trialBalance/_dailyAccount/_BiCurrencyAccount (the lines of a voucher); frmCashFlow_distributeVoucher (CFCO: a cash line's CashFlow item)
CREATE TABLE [tblVouchersSub] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [Journal] TEXT COLLATE NOCASE,
    [strAccountCode] TEXT COLLATE NOCASE,
    [strDigest] TEXT COLLATE NOCASE,
    [strCurrencyID] TEXT COLLATE NOCASE,
    [dblDebitMoney] DOUBLE,
    [dblCreditMoney] DOUBLE,
    [dblDebitForeignMoney] DOUBLE,
    [dblCreditForeignMoney] DOUBLE,
    [CFCO] TEXT COLLATE NOCASE
);
-- frmSMUserPermission_newUser  [builder ins]
CREATE TABLE [tbSMPermission] (
    [mLock] BIT,
    [mPermissionID] INT,
    [mUserName] TEXT COLLATE NOCASE
);
-- frmSMUserPermission_newUser  [builder ins?]
CREATE TABLE [tbSMUserCompany] (
    [mCompanyId] INT,
    [mPermissionID] INT,
    [mUserName] TEXT COLLATE NOCASE
);
-- frmSMUserPermission_newUser  [builder ins], frmSMUserPermission  [builder del]
CREATE TABLE [tbSMUserPermission] (
    [mUserName] TEXT COLLATE NOCASE PRIMARY KEY,
    [mUserPassword] TEXT COLLATE NOCASE
);
-- frmAccountBook_userDefineItem  [builder ins]
CREATE TABLE [tbySortChildStatistics] (
    [bIsOrderChildIntegration] BIT,
    [bIsOrderChildStatistics] BIT,
    [Code] TEXT COLLATE NOCASE,
    [Content] TEXT COLLATE NOCASE,
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [OrderChildStaticFormulaNew] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE
);
-- frmGLJournal_edit  [builder ins]
CREATE TABLE [temp_vouchersub] (
    [curDRAfterExchange] DOUBLE,
    [curDRCR_FX_original] DOUBLE,
    [curDRCR_original] DOUBLE,
    [curExchangeAmount] DOUBLE,
    [curExchangeAmount_FX] DOUBLE,
    [dtmDate] TEXT COLLATE NOCASE,
    [ID] INT,
    [intAttachVoucherNumber_header] INT,
    [intDBClosingDate] DATETIME,
    [strAccountCode] TEXT COLLATE NOCASE,
    [strAccountName] TEXT COLLATE NOCASE,
    [strBatchCode] TEXT COLLATE NOCASE,
    [strDBName] TEXT COLLATE NOCASE,
    [strDescription] TEXT COLLATE NOCASE,
    [strDRCR] DOUBLE,
    [strExtra1] TEXT COLLATE NOCASE,
    [strExtra2] TEXT COLLATE NOCASE,
    [strExtra3] TEXT COLLATE NOCASE,
    [strExtra4] TEXT COLLATE NOCASE,
    [strRemark] TEXT COLLATE NOCASE
);
-- VoucherDb  [builder ins+upd]
CREATE TABLE [TERMS] (
    [Term] TEXT COLLATE NOCASE PRIMARY KEY,
    [Used] DOUBLE
);
-- frmGLJournal_query
CREATE TABLE [Tfi_GLBook] (
    [DateDoc] DATETIME,
    [DocNum] TEXT COLLATE NOCASE,
    [VoucherType] TEXT COLLATE NOCASE,
    [ItemID] TEXT COLLATE NOCASE,
    [XSTATUSCODE] TEXT COLLATE NOCASE,
    [journalid] TEXT COLLATE NOCASE,
    [accountingdate] DATETIME
);
-- frmGLJournal_query
CREATE TABLE [Tfi_GLBook_Detail] (
    [DateDoc] DATETIME,
    [DocNum] TEXT COLLATE NOCASE,
    [Tfi_GLBook_Detail_AutoId] INT,
    [VoucherType] TEXT COLLATE NOCASE,
    [journalid] TEXT COLLATE NOCASE,
    [accountingdate] DATETIME
);
-- frmAccountBook_qtyGeneralLedger
CREATE TABLE [tfin_AccountBook] (
    [Account_Name] TEXT COLLATE NOCASE,
    [Account_Name_Eng] TEXT COLLATE NOCASE,
    [Account_Number] INT,
    [Cuoi_Co] DOUBLE,
    [Cuoi_No] DOUBLE,
    [Cuoi_SL] DOUBLE,
    [Cuoi_SL_Nguyen_Te] DOUBLE,
    [To_Date] DATETIME
);
-- frmAccountBook_qtyGeneralLedger
CREATE TABLE [tfin_AccountList] (
    [Account_Number] INT,
    [Expression] TEXT COLLATE NOCASE,
    [Type_ID] INT
);
-- frmGLInitiateCompanyAccount
CREATE TABLE [tlbGLBusinessTemplate] (
    [intBusinessCode] INT,
    [intFirstLength] INT,
    [intSecondLength] INT,
    [intSecondLength_Default] INT,
    [intThirdLength] INT,
    [intThirdLength_Default] INT
);
-- The code lengths of business type 1, as the dialog's defaults (4, 2, 2).
INSERT INTO [tlbGLBusinessTemplate] ([intBusinessCode], [intFirstLength], [intSecondLength], [intSecondLength_Default], [intThirdLength], [intThirdLength_Default]) VALUES (1, 4, 2, 2, 2, 2);
-- frmGLInitiateCompanyAccount
CREATE TABLE [tlbGLBusinessTemplate_Detail] (
    [intBusinessCode] INT,
    [intFirstLevelCode] INT,
    [strFirstLevelLongName] TEXT COLLATE NOCASE
);
-- frmGLInitiateCompanyAccount
CREATE TABLE [tlbGLCategory] (
    [intCategoryID] INT,
    [strCategoryName_EN] TEXT COLLATE NOCASE,
    [strCategoryName_L] TEXT COLLATE NOCASE
);
-- frmGLJournal_batchAudit  [builder ins]
CREATE TABLE [tmpGLJournalAudited] (
    [AuditBy] TEXT COLLATE NOCASE,
    [Audited] TEXT COLLATE NOCASE,
    [CreditTotal] DOUBLE,
    [DateAudited] DATETIME,
    [DebitTotal] DOUBLE,
    [FUnaudited] BIT,
    [ID] INT,
    [Posted] TEXT COLLATE NOCASE,
    [PostedBy] TEXT COLLATE NOCASE,
    [summary] TEXT COLLATE NOCASE,
    [VoucherDate] DATETIME,
    [VoucherNo] TEXT COLLATE NOCASE
);
-- frmGLJournal_batchAudit  [builder ins]
CREATE TABLE [tmpGLJournalSummary] (
    [AuditBy] TEXT COLLATE NOCASE,
    [Audited] TEXT COLLATE NOCASE,
    [CreditTotal] DOUBLE,
    [DateAudited] DATETIME,
    [DebitTotal] DOUBLE,
    [FUnaudited] BIT,
    [ID] INT,
    [Posted] TEXT COLLATE NOCASE,
    [PostedBy] TEXT COLLATE NOCASE,
    [summary] TEXT COLLATE NOCASE,
    [VoucherDate] DATETIME,
    [VoucherNo] TEXT COLLATE NOCASE
);
-- frmGLJournal_batchAudit  [builder ins]
CREATE TABLE [tmpGLJournalUnaudited] (
    [Attachments] TEXT COLLATE NOCASE,
    [Audited] TEXT COLLATE NOCASE,
    [CreditTotal] DOUBLE,
    [DebitTotal] DOUBLE,
    [FAudited] BIT,
    [ID] INT,
    [Posted] TEXT COLLATE NOCASE,
    [PreparedBy] TEXT COLLATE NOCASE,
    [Remark] TEXT COLLATE NOCASE,
    [summary] TEXT COLLATE NOCASE,
    [VoucherDate] DATETIME,
    [VoucherNo] TEXT COLLATE NOCASE
);
-- NumberSpeller
CREATE TABLE [transaccoes] (
    [codw] TEXT COLLATE NOCASE,
    [conta] TEXT COLLATE NOCASE,
    [tipo] TEXT COLLATE NOCASE,
    [valor] DOUBLE
);
-- frmDepartment,frmGLJournal_edit,frmSMInputDepartment
CREATE TABLE [TvouchersUI] (
    [aenNamE] TEXT COLLATE NOCASE,
    [colDepartmentName] TEXT COLLATE NOCASE,
    [DepartmentName] TEXT COLLATE NOCASE,
    [fullname] TEXT COLLATE NOCASE,
    [realDistance] TEXT COLLATE NOCASE,
    [strDigest] TEXT COLLATE NOCASE
);
-- VoucherDb  [builder upd]
CREATE TABLE [User_Control] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
    [Allow] BIT
);
INSERT INTO [User_Control] ([ID], [Allow]) VALUES (1, 1);
-- frmUserDefineReport  [builder upd]
CREATE TABLE [UserDefineReportList] (
    [FileContent] TEXT COLLATE NOCASE,
    [NumberOfModels] TEXT COLLATE NOCASE,
    [ReportID] INTEGER PRIMARY KEY AUTOINCREMENT
);
-- frmAccountBook_codeBalance
CREATE TABLE [usr_beginbalance] (
    [CODEBALANCE] TEXT COLLATE NOCASE,
    [credit] DOUBLE,
    [debit] DOUBLE
);
-- frmVendor_edit  [builder ins+upd]
CREATE TABLE [Vendor] (
    [Ghi chú] TEXT COLLATE NOCASE,
    [strAbbr] TEXT COLLATE NOCASE,
    [strFull] TEXT COLLATE NOCASE,
    [VendorCCC] TEXT COLLATE NOCASE,
    [VendorID] TEXT COLLATE NOCASE PRIMARY KEY,
    [Website] TEXT COLLATE NOCASE,
    [Điện thoại] TEXT COLLATE NOCASE,
    [Địa chỉ] TEXT COLLATE NOCASE
);
-- frmVendor_edit
CREATE TABLE [Vendor_Loai] (
    [Text] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE
);
-- frmGLInformation
CREATE TABLE [VIEW_InitialBalance] (
    [assignDate] DATETIME,
    [profit] TEXT COLLATE NOCASE
);
-- frmAccountBook_qtySubsidiaryLedger  [builder ins+upd]
CREATE TABLE [voucher] (
    [abstract] TEXT COLLATE NOCASE,
    [bala1] DOUBLE,
    [bala3] DOUBLE,
    [bookmark] TEXT COLLATE NOCASE,
    [con16] TEXT COLLATE NOCASE,
    [cre1] DOUBLE,
    [cre5] DOUBLE,
    [date] DATETIME,
    [deb1] DOUBLE,
    [deb5] DOUBLE,
    [dir5] TEXT COLLATE NOCASE,
    [direction1] TEXT COLLATE NOCASE,
    [entry] TEXT COLLATE NOCASE,
    [state] TEXT COLLATE NOCASE,
    [type] TEXT COLLATE NOCASE,
    [voucher_no] TEXT COLLATE NOCASE PRIMARY KEY,
    [work_hour] TEXT COLLATE NOCASE,
    [work_timing] TEXT COLLATE NOCASE
);
-- frmGLJournal_edit  [builder ins]: template slot 2, one row per line, all under id_header 1
CREATE TABLE [voucher_header] (
    [AccountID_Display] TEXT COLLATE NOCASE,
    [AccountName_Display] TEXT COLLATE NOCASE,
    [Amount1] DOUBLE,
    [Amount2] DOUBLE,
    [amount_header] DOUBLE,
    [amountin] DOUBLE,
    [amountout] DOUBLE,
    [AttachVoucherNumber] INT,
    [date_created] DATETIME,
    [date_voucher] TEXT COLLATE NOCASE,
    [description] TEXT COLLATE NOCASE,
    [discription] TEXT COLLATE NOCASE,
    [document_no] TEXT COLLATE NOCASE,
    [document_type] TEXT COLLATE NOCASE,
    [id_account] TEXT COLLATE NOCASE,
    [id_brand] TEXT COLLATE NOCASE,
    [id_customer] TEXT COLLATE NOCASE,
    [id_department] TEXT COLLATE NOCASE,
    [id_header] TEXT COLLATE NOCASE,
    [id_project] TEXT COLLATE NOCASE,
    [id_supplier] TEXT COLLATE NOCASE,
    [ref_no] TEXT COLLATE NOCASE,
    [remark] TEXT COLLATE NOCASE,
    [type_account] TEXT COLLATE NOCASE,
    [type_transaction] INT
);
-- frmAccountBook_voucherSummary
CREATE TABLE [voucher_record] (
    [Conid] TEXT COLLATE NOCASE,
    [CreditC] DOUBLE,
    [DebitC] DOUBLE,
    [involvedate] DATETIME,
    [voucherflag] BIT,
    [借方金额] DOUBLE,
    [凭证号] TEXT COLLATE NOCASE,
    [制单人] TEXT COLLATE NOCASE,
    [摘要] TEXT COLLATE NOCASE,
    [贷方金额] DOUBLE,
    [附件数] TEXT COLLATE NOCASE
);
-- frmAccountBook_multiColumnAccount
CREATE TABLE [WD_VOUCHER_LIST] (
    [CODE] TEXT COLLATE NOCASE,
    [CREDIT_TOTAL] DOUBLE,
    [DEBIT_TOTAL] DOUBLE,
    [OLD_CREDIT_TOTAL] DOUBLE,
    [OLD_DEBIT_TOTAL] DOUBLE,
    [TELLAVEX_Account_Code] TEXT COLLATE NOCASE,
    [TELLAVEX_ACCOUNT_DATE] DATETIME,
    [TELLAVEX_ACCOUNT_YEAR] DATETIME,
    [TELLAVEX_DESCRIPTION] TEXT COLLATE NOCASE,
    [TELLAVEX_Voucher_Code] TEXT COLLATE NOCASE,
    [TELLAVEX_VOUCHER_CREDIT] DOUBLE,
    [TELLAVEX_VOUCHER_DEBIT] DOUBLE,
    [YEAR_RUNNING] DOUBLE,
    [YEAR_TOTAL] DOUBLE
);
-- frmAsset_delete
CREATE TABLE [zzItemList] (
    [Item] TEXT COLLATE NOCASE,
    [ItemValue] TEXT COLLATE NOCASE,
    [SerialNo] TEXT COLLATE NOCASE
);
-- frmAccountBook_subsidiaryLedger
CREATE TABLE [傳票帳] (
    [台幣金額] DOUBLE,
    [外幣金額] DOUBLE,
    [日期] DATETIME,
    [會計科目] TEXT COLLATE NOCASE,
    [金額] DOUBLE
);
-- frmGLCode_edit
CREATE TABLE [單位設定] (
    [單位名稱] TEXT COLLATE NOCASE
);
-- frmGLCode_edit  [builder ins+upd]
CREATE TABLE [會計科目設定] (
    [AdjustExchange] BIT,
    [Class] TEXT COLLATE NOCASE,
    [Company] BIT,
    [Custom1] BIT,
    [Custom2] BIT,
    [DebitOrCredit] BIT,
    [Dept] BIT,
    [Employ] BIT,
    [ExchangeRate] DOUBLE,
    [Locked] BIT,
    [No] TEXT COLLATE NOCASE PRIMARY KEY,
    [OriginalCurrency] TEXT COLLATE NOCASE,
    [QuantityPrice] BIT,
    [type] TEXT COLLATE NOCASE,
    [單位] TEXT COLLATE NOCASE,
    [幣別] TEXT COLLATE NOCASE,
    [科目] TEXT COLLATE NOCASE
);
-- frmCashFlow_setup (現金流量匯類科目 1 marks a cash account), frmCashFlow_distributeVoucher  [builder upd]
CREATE TABLE [現金流量] (
    [判別欄位] BIT,
    [屬性] TEXT COLLATE NOCASE,
    [會計科目代號] TEXT COLLATE NOCASE PRIMARY KEY,
    [會計科目名稱] TEXT COLLATE NOCASE,
    [現金流量匯類科目] INT,
    [流量碼規則] TEXT COLLATE NOCASE
);
-- frmAccountBook_multiColumnAccount
CREATE TABLE [科目員数表] (
    [会計期間] TEXT COLLATE NOCASE,
    [借方期首残高] DOUBLE,
    [借方発生額] DOUBLE,
    [内部ID] INT,
    [日付] TEXT COLLATE NOCASE,
    [科目名称] TEXT COLLATE NOCASE,
    [貸方期首残高] DOUBLE,
    [貸方発生額] DOUBLE,
    [集計レベル] TEXT COLLATE NOCASE,
    [集計体系番号] TEXT COLLATE NOCASE
);
-- frmGLCode_edit
CREATE TABLE [貨幣設定] (
    [Name] TEXT COLLATE NOCASE,
    [No] INT
);
-- frmAuditItem_UserDefine1_edit  [builder ins+upd]
CREATE TABLE [质量单位] (
    [名称] TEXT COLLATE NOCASE PRIMARY KEY,
    [备注] TEXT COLLATE NOCASE,
    [常规_备注] TEXT COLLATE NOCASE,
    [常规_最近操作人员] INT,
    [最近操作人员] INT,
    [自定义明细1_名称] TEXT COLLATE NOCASE
);
-- frmSMSysError
CREATE TABLE [错误日志记录表] (
    [事件发生时间] DATETIME,
    [事件等级] TEXT COLLATE NOCASE,
    [事件类型] TEXT COLLATE NOCASE,
    [事件编号] TEXT COLLATE NOCASE,
    [功能细节描述] TEXT COLLATE NOCASE,
    [操作员] TEXT COLLATE NOCASE
);

-- ===== Tables of the data-file upgrade and repair forms =====

-- frmSMUserDataFile_upgrade
CREATE TABLE [Balance_Sheet] (
    [CreateDate] DATETIME,
    [Date_d] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [ID] INT,
    [IDd] TEXT COLLATE NOCASE,
    [LastChangeDate] DATETIME,
    [Name] TEXT COLLATE NOCASE,
    [Name_text] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Period_ID] INT,
    [Source_URL] TEXT COLLATE NOCASE,
    [Value_change_d] TEXT COLLATE NOCASE,
    [Value_close_d] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Balance_Sheet_Titles] (
    [Name] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Coins] (
    [Change_Percent] TEXT COLLATE NOCASE,
    [Change_Sum] TEXT COLLATE NOCASE,
    [Coin] TEXT COLLATE NOCASE,
    [Coin_ID] INT,
    [Currency] TEXT COLLATE NOCASE,
    [Date_Stamp] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [History_Number] INT,
    [Market_Cap] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Price] DOUBLE,
    [Restriction] TEXT COLLATE NOCASE,
    [Source_URL] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [ColumnDescriptions] (
    [Column_Description] TEXT COLLATE NOCASE,
    [Column_Description_short] TEXT COLLATE NOCASE,
    [Column_Name] TEXT COLLATE NOCASE,
    [Column_Type] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Compare] (
    [200d] TEXT COLLATE NOCASE,
    [200d_delta] TEXT COLLATE NOCASE,
    [50d] TEXT COLLATE NOCASE,
    [50d_delta] TEXT COLLATE NOCASE,
    [Circulating_Supply] TEXT COLLATE NOCASE,
    [Circulating_Supply_delta] TEXT COLLATE NOCASE,
    [Coin_days_destroyed] TEXT COLLATE NOCASE,
    [Coin_days_destroyed_delta] TEXT COLLATE NOCASE,
    [Cold_Storage] TEXT COLLATE NOCASE,
    [Cold_Storage_delta] TEXT COLLATE NOCASE,
    [ID] INT,
    [Market_cap] TEXT COLLATE NOCASE,
    [Market_cap_delta] TEXT COLLATE NOCASE,
    [Momentum] TEXT COLLATE NOCASE,
    [Momentum_delta] TEXT COLLATE NOCASE,
    [Momentum_Historical] TEXT COLLATE NOCASE,
    [Momentum_Ring_0] TEXT COLLATE NOCASE,
    [Momentum_Ring_m1] TEXT COLLATE NOCASE,
    [Momentum_Ring_m2] TEXT COLLATE NOCASE,
    [Momentum_Ring_m3] TEXT COLLATE NOCASE,
    [Momentum_Ring_m4] TEXT COLLATE NOCASE,
    [Momentum_Ring_m5] TEXT COLLATE NOCASE,
    [Momentum_Ring_m6] TEXT COLLATE NOCASE,
    [Momentum_Ring_m7] TEXT COLLATE NOCASE,
    [Momentum_Ring_m8] TEXT COLLATE NOCASE,
    [Momentum_Ring_m9] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [On_Exchanges] TEXT COLLATE NOCASE,
    [On_Exchanges_delta] TEXT COLLATE NOCASE,
    [Price] DOUBLE,
    [Price_delta] DOUBLE,
    [Symbol] TEXT COLLATE NOCASE,
    [Volume_day] TEXT COLLATE NOCASE,
    [Volume_day_delta] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Compare_Rates] (
    [50d] TEXT COLLATE NOCASE,
    [50d_delta] TEXT COLLATE NOCASE,
    [Circulating_Supply] TEXT COLLATE NOCASE,
    [Circulating_Supply_delta] TEXT COLLATE NOCASE,
    [Coin_days_destroyed] TEXT COLLATE NOCASE,
    [Coin_days_destroyed_delta] TEXT COLLATE NOCASE,
    [Cold_Storage] TEXT COLLATE NOCASE,
    [Cold_Storage_delta] TEXT COLLATE NOCASE,
    [ID] INT,
    [LastChangeDate] DATETIME,
    [Market_cap] TEXT COLLATE NOCASE,
    [Market_cap_delta] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [On_Exchanges] TEXT COLLATE NOCASE,
    [On_Exchanges_delta] TEXT COLLATE NOCASE,
    [Price] DOUBLE,
    [Price_delta] DOUBLE,
    [Volume_day] TEXT COLLATE NOCASE,
    [Volume_day_delta] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Criteria] (
    [Name] TEXT COLLATE NOCASE,
    [Sent] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Criteria_Settings] (
    [Name] TEXT COLLATE NOCASE,
    [Sent] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Filters] (
    [Column_key] TEXT COLLATE NOCASE,
    [CreateDate] DATETIME,
    [Currency] TEXT COLLATE NOCASE,
    [Date_d] DATETIME,
    [Exchange] TEXT COLLATE NOCASE,
    [ID] INT,
    [LastChangeDate] DATETIME,
    [Mode] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Period] INT,
    [Period_ID] INT,
    [Sent] TEXT COLLATE NOCASE,
    [Source_URL] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Tag_ID] INT,
    [Tag_name] TEXT COLLATE NOCASE,
    [Title_ID] INT,
    [Type_d] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Holder] (
    [Delta] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Name_weight] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Source_URL] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Holder_Titles] (
    [Date_d] DATETIME,
    [Name] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Tag_name] TEXT COLLATE NOCASE,
    [Tag_number] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Message_Folders] (
    [CreationDate] DATETIME,
    [FoldersID] INT,
    [LastChangeDate] DATETIME,
    [Name] TEXT COLLATE NOCASE,
    [Sent] TEXT COLLATE NOCASE,
    [SubjectFolder] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Type] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSCountries] (
    [Country_Code] TEXT COLLATE NOCASE,
    [Country_Name] TEXT COLLATE NOCASE,
    [Native_Name] TEXT COLLATE NOCASE,
    [Region] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSCurrency] (
    [Name] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Symbol2] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSDerivatives_values] (
    [CreateDate] DATETIME,
    [Currency] TEXT COLLATE NOCASE,
    [Date_d] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [Exchange] TEXT COLLATE NOCASE,
    [ID] INT,
    [IDd] TEXT COLLATE NOCASE,
    [ISIN] TEXT COLLATE NOCASE,
    [LastChangeDate] DATETIME,
    [Mode] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Name_text] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Period] INT,
    [Period_ID] INT,
    [Source_URL] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Tag_ID] INT,
    [Title_ID] INT,
    [Type_d] TEXT COLLATE NOCASE,
    [Value_change_d] TEXT COLLATE NOCASE,
    [Value_close_d] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSDerivatives_values_Titles] (
    [Exchange] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Symbol] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSExchanges] (
    [Display_Name] TEXT COLLATE NOCASE,
    [Exchange_Code] TEXT COLLATE NOCASE,
    [Exchange_Group] TEXT COLLATE NOCASE,
    [Link_Exchange] TEXT COLLATE NOCASE,
    [Place] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSIncome_statement] (
    [CreateDate] DATETIME,
    [Date_d] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [ID] INT,
    [LastChangeDate] DATETIME,
    [Name] TEXT COLLATE NOCASE,
    [Name_text] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Period_ID] INT,
    [Source_URL] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSIncome_statement_Titles] (
    [Name] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSinflation] (
    [Month] INT,
    [Value_d] TEXT COLLATE NOCASE,
    [Year] INT
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSISIN] (
    [ISIN] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Title_ID] INT
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSMiscellaneous_Titles] (
    [Name] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSPeriods] (
    [Month] INT,
    [Quarter] TEXT COLLATE NOCASE,
    [Year] INT
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSRates_Titles] (
    [Name] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [MSRates_values] (
    [Date_d] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [IDd] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Parent_ID] INT,
    [Source_URL] TEXT COLLATE NOCASE,
    [Value_change_d] TEXT COLLATE NOCASE,
    [Value_close_d] TEXT COLLATE NOCASE,
    [Value_d] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade  [builder ins]
CREATE TABLE [tbCompanyMaster] (
    [CompanyBarcode] TEXT COLLATE NOCASE,
    [CompanyCode] TEXT COLLATE NOCASE,
    [CompanyName] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_AccountsChart] (
    [AccountCode] TEXT COLLATE NOCASE,
    [AccountGroup] TEXT COLLATE NOCASE,
    [AccountSubGroup] TEXT COLLATE NOCASE,
    [AccountType] TEXT COLLATE NOCASE,
    [Description] TEXT COLLATE NOCASE,
    [FS_Code] TEXT COLLATE NOCASE,
    [GlAccountID] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_AccountsParameters] (
    [FieldFont1] TEXT COLLATE NOCASE,
    [FieldFont2] TEXT COLLATE NOCASE,
    [FieldLeft1] TEXT COLLATE NOCASE,
    [FieldLeft2] TEXT COLLATE NOCASE,
    [FieldSize1] TEXT COLLATE NOCASE,
    [FieldSize2] TEXT COLLATE NOCASE,
    [FieldSize3] TEXT COLLATE NOCASE,
    [FieldWidth1] TEXT COLLATE NOCASE,
    [FieldWidth2] TEXT COLLATE NOCASE,
    [LastFolder] TEXT COLLATE NOCASE,
    [LetterAllIncomeFolder] TEXT COLLATE NOCASE,
    [SelectedFilter] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_assets] (
    [Assets_ID] INT,
    [Comments] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [SerialNumber] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_COS] (
    [Cos_ID] INT,
    [soldValue] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_driver] (
    [boughtRunners] TEXT COLLATE NOCASE,
    [boughtTrips] TEXT COLLATE NOCASE,
    [Driver_ID] INT,
    [Procentage] TEXT COLLATE NOCASE,
    [soldRunners] TEXT COLLATE NOCASE,
    [soldTrips] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair
CREATE TABLE [tbl_employee_Worked_Days] (
    [ID] INTEGER PRIMARY KEY AUTOINCREMENT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_general] (
    [GeneralID] INT,
    [Param] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_GeneralInformationData] (
    [DataID] INT,
    [GeneralID] INT,
    [Year] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_GeneralOrgAdministerEmployees] (
    [CompanyID] INT,
    [EmployeeID] INT,
    [GOADMEmp_ID] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_grossMarginMaterials] (
    [Gross_Margin] TEXT COLLATE NOCASE,
    [MaterialID] INT,
    [MaterialName] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_MarginMaterialCalculations] (
    [MargMaterialID] INT,
    [Name] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_patterns] (
    [Garage - ADM Expense] TEXT COLLATE NOCASE,
    [Garage - Assets Management] TEXT COLLATE NOCASE,
    [Garage - Business Promotion Expenses] TEXT COLLATE NOCASE,
    [Garage - Communication] TEXT COLLATE NOCASE,
    [Garage - Direct Salary] TEXT COLLATE NOCASE,
    [Garage - Fringe Benefits and Overhead] TEXT COLLATE NOCASE,
    [Garage - Real Estate Expenses] TEXT COLLATE NOCASE,
    [Garage - Revenue] TEXT COLLATE NOCASE,
    [Garage - Transportation] TEXT COLLATE NOCASE,
    [Garage - Utilities and Special Charges] TEXT COLLATE NOCASE,
    [GARAGE BUDGET Gross Margin] TEXT COLLATE NOCASE,
    [garage_GeneralInfCreatedDate] DATETIME,
    [Pattern Name] TEXT COLLATE NOCASE,
    [PatternID] INT,
    [Warehouse - ADM Expense] TEXT COLLATE NOCASE,
    [Warehouse - Assets Management] TEXT COLLATE NOCASE,
    [Warehouse - Business Promotion Expenses] TEXT COLLATE NOCASE,
    [Warehouse - Communication] TEXT COLLATE NOCASE,
    [Warehouse - Direct Salary] TEXT COLLATE NOCASE,
    [Warehouse - Fringe Benefits and Overhead] TEXT COLLATE NOCASE,
    [Warehouse - Real Estate Expenses] TEXT COLLATE NOCASE,
    [Warehouse - Revenue] TEXT COLLATE NOCASE,
    [Warehouse - Transportation] TEXT COLLATE NOCASE,
    [Warehouse - Utilities and Special Charges] TEXT COLLATE NOCASE,
    [WAREHOUSE BUDGET Gross Margin] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_PaymentsCashFlowData] (
    [Min20_BGN_Part] TEXT COLLATE NOCASE,
    [Min20_Dolar_Part] TEXT COLLATE NOCASE,
    [Min20_Euro_Fix_Part] TEXT COLLATE NOCASE,
    [Min20_Euro_Part] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_Rates] (
    [Budget_Value_Dolar] TEXT COLLATE NOCASE,
    [Budget_Value_Euro] TEXT COLLATE NOCASE,
    [Budget_Value_GBP] TEXT COLLATE NOCASE,
    [PeriodCode] TEXT COLLATE NOCASE,
    [rateID] INT,
    [Type_Dolar] TEXT COLLATE NOCASE,
    [Type_Euro] TEXT COLLATE NOCASE,
    [Type_GPB] TEXT COLLATE NOCASE,
    [Value_Dolar] TEXT COLLATE NOCASE,
    [Value_Euro] TEXT COLLATE NOCASE,
    [Value_GBP] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_RentalsSupportFacts] (
    [DriverID] INT,
    [DriverName] TEXT COLLATE NOCASE,
    [DriverNumber] INT,
    [FactID] INT,
    [FacturiranBought] TEXT COLLATE NOCASE,
    [FacturiranSold] TEXT COLLATE NOCASE,
    [PeriodCode] TEXT COLLATE NOCASE,
    [Priel_fakturiBought] TEXT COLLATE NOCASE,
    [Priel_fakturiSold] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_returnInfo] (
    [ReportID] INT,
    [ReportInfo] TEXT COLLATE NOCASE,
    [ReportValue] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_SMGeneralRequirements] (
    [Agent Percent] TEXT COLLATE NOCASE,
    [Agent Percent 2] TEXT COLLATE NOCASE,
    [City Tax - Sofia %] TEXT COLLATE NOCASE,
    [CreatedDate] DATETIME,
    [Currency Euro - EXTRA Rate] DOUBLE,
    [Currency GBP - EXTRA Rate] DOUBLE,
    [Currency USD - EXTRA Rate] DOUBLE,
    [Days Of Work In Month] INT,
    [Garage_DaysOfWork] TEXT COLLATE NOCASE,
    [GENERAL - Budget Trips and Runners - Date For FASUPDATE] DATETIME,
    [GENERAL - Date For Modules correct data (first tab)] DATETIME,
    [GENERAL - Date For Modules correct data (second tab)] DATETIME,
    [GeneralInformationData End] TEXT COLLATE NOCASE,
    [GeneralInformationData End warehouse] TEXT COLLATE NOCASE,
    [GeneralInformationData Warehouse Start] TEXT COLLATE NOCASE,
    [GenRequirementID] INT,
    [PeriodCode] TEXT COLLATE NOCASE,
    [Price of One Liter Gas (of Diesel)] DOUBLE,
    [Warehouse_DaysOfWork] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_subcontractors] (
    [boughtRentals] TEXT COLLATE NOCASE,
    [boughtRunners] TEXT COLLATE NOCASE,
    [boughtTrips] TEXT COLLATE NOCASE,
    [ProcentDistributions] TEXT COLLATE NOCASE,
    [ProcentState] TEXT COLLATE NOCASE,
    [soldRentals] TEXT COLLATE NOCASE,
    [soldRunners] TEXT COLLATE NOCASE,
    [soldTrips] TEXT COLLATE NOCASE,
    [Subcontr_ID] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_subcontractors_locations] (
    [boughtExpenses] TEXT COLLATE NOCASE,
    [boughtRentals] TEXT COLLATE NOCASE,
    [boughtRunners] TEXT COLLATE NOCASE,
    [boughtTrips] TEXT COLLATE NOCASE,
    [budgetExpenses] TEXT COLLATE NOCASE,
    [budgetRentals] TEXT COLLATE NOCASE,
    [budgetRunners] TEXT COLLATE NOCASE,
    [budgetTrips] TEXT COLLATE NOCASE,
    [Direct Salary BUDGET Part % Initial] TEXT COLLATE NOCASE,
    [locationID] INT,
    [soldExpenses] TEXT COLLATE NOCASE,
    [soldRentals] TEXT COLLATE NOCASE,
    [soldRunners] TEXT COLLATE NOCASE,
    [soldTrips] TEXT COLLATE NOCASE,
    [Subcontr_ID] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_Taxes] (
    [Month] INT,
    [taxID] INT,
    [value1] TEXT COLLATE NOCASE,
    [value2] TEXT COLLATE NOCASE,
    [value3] TEXT COLLATE NOCASE,
    [value4] TEXT COLLATE NOCASE,
    [value5] TEXT COLLATE NOCASE,
    [value6] TEXT COLLATE NOCASE,
    [value7] TEXT COLLATE NOCASE,
    [Year] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_TaxesValues] (
    [PeriodCode] TEXT COLLATE NOCASE,
    [taxValuesID] INT
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_travel_expenses] (
    [boughtTrips] TEXT COLLATE NOCASE,
    [Exp_ID] INT,
    [soldTrips] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_TripsSupportFacts] (
    [FactID] INT,
    [PeriodCode] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_repair  [builder ins]
CREATE TABLE [tbl_Vacation_and_Rest_Days] (
    [Date] DATETIME,
    [HolidayDayID] INT
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Universe] (
    [change_percent] TEXT COLLATE NOCASE,
    [change_sum] TEXT COLLATE NOCASE,
    [Circulating_Supply] TEXT COLLATE NOCASE,
    [Circulating_Supply_Delta] TEXT COLLATE NOCASE,
    [coin] TEXT COLLATE NOCASE,
    [Coin_days_destroyed] TEXT COLLATE NOCASE,
    [Coin_days_destroyed_Delta] TEXT COLLATE NOCASE,
    [Coin_ID] INT,
    [Coin_Page_ID] INT,
    [Cold_Storage] TEXT COLLATE NOCASE,
    [Cold_Storage_Delta] TEXT COLLATE NOCASE,
    [Currency] TEXT COLLATE NOCASE,
    [date_stamp] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [Market_Cap] TEXT COLLATE NOCASE,
    [Market_Cap_Delta] TEXT COLLATE NOCASE,
    [name] TEXT COLLATE NOCASE,
    [On_Exchanges] TEXT COLLATE NOCASE,
    [On_Exchanges_Delta] TEXT COLLATE NOCASE,
    [price] DOUBLE,
    [Price_Volume] DOUBLE,
    [restriction] TEXT COLLATE NOCASE,
    [Source_URL] TEXT COLLATE NOCASE,
    [Sum_Edited] TEXT COLLATE NOCASE,
    [symbol] TEXT COLLATE NOCASE,
    [Symbol_id] INT,
    [value] TEXT COLLATE NOCASE,
    [Volume_24h] TEXT COLLATE NOCASE,
    [Volume_24h_Delta] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Universe_Individual] (
    [array_number] TEXT COLLATE NOCASE,
    [Autolog_Date] DATETIME,
    [Autolog_Name] TEXT COLLATE NOCASE,
    [Autolog_Tag] TEXT COLLATE NOCASE,
    [Change_Percent] TEXT COLLATE NOCASE,
    [Change_Sum] TEXT COLLATE NOCASE,
    [Coin] TEXT COLLATE NOCASE,
    [Coin_ID] INT,
    [Coin_Page_ID] INT,
    [CreateDate] DATETIME,
    [Currency] TEXT COLLATE NOCASE,
    [Date_Stamp] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [Exchange_Traded] TEXT COLLATE NOCASE,
    [LastChangeDate] DATETIME,
    [Market_Cap] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Price] DOUBLE,
    [Rank] TEXT COLLATE NOCASE,
    [Restriction] TEXT COLLATE NOCASE,
    [Source_URL] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Symbol_id] INT,
    [Universe_able] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade
CREATE TABLE [Universe_Rates] (
    [array_number] TEXT COLLATE NOCASE,
    [Autolog_Date] DATETIME,
    [Autolog_Name] TEXT COLLATE NOCASE,
    [Autolog_Tag] TEXT COLLATE NOCASE,
    [Change_Percent] TEXT COLLATE NOCASE,
    [Change_Sum] TEXT COLLATE NOCASE,
    [Coin] TEXT COLLATE NOCASE,
    [Coin_ID] INT,
    [Coin_Page_ID] INT,
    [CreateDate] DATETIME,
    [Currency] TEXT COLLATE NOCASE,
    [Date_Stamp] DATETIME,
    [Delta] TEXT COLLATE NOCASE,
    [Exchange_Traded] TEXT COLLATE NOCASE,
    [LastChangeDate] DATETIME,
    [Market_Cap] TEXT COLLATE NOCASE,
    [Market_Cap_Delta] TEXT COLLATE NOCASE,
    [Name] TEXT COLLATE NOCASE,
    [Price] DOUBLE,
    [Rank] TEXT COLLATE NOCASE,
    [Restriction] TEXT COLLATE NOCASE,
    [Source_URL] TEXT COLLATE NOCASE,
    [Symbol] TEXT COLLATE NOCASE,
    [Symbol_id] INT,
    [Universe_able] TEXT COLLATE NOCASE,
    [Value] TEXT COLLATE NOCASE,
    [Volume_24h] TEXT COLLATE NOCASE
);
-- frmSMUserDataFile_upgrade  [builder ins]
CREATE TABLE [User_Register_Log] (
    [LOG_METHOD] TEXT COLLATE NOCASE,
    [LOG_PARAMETER] TEXT COLLATE NOCASE,
    [LOG_TIME] DATETIME,
    [USER_REGISTER_LOG_DATE_OF_REGISTER] DATETIME,
    [USER_REGISTER_LOG_NEW_USER] TEXT COLLATE NOCASE,
    [USER_REGISTER_LOG_USER_DETAILS] TEXT COLLATE NOCASE
);

-- The sample account set (Data/Sample.efd only): set up as after the wizard. The statements apply
-- only to the file named Sample.efd (SQLite's own name of the main database), so the templates made
-- from this script stay not set up and a new data file still opens the wizard. Steps 1 to 7 are
-- recorded (so the login opens the function panel); the home currency and code lengths of step 2,
-- the period of step 3 (January of the year the file is made) also as the current period that
-- DateRangeStore reads, and a small chart of accounts.
UPDATE [GLSetup] SET [stepdoneon] = strftime('%Y-01-01 00:00:00', 'now')
    WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
INSERT INTO [SysCurrencyTB] ([CurrencyCode], [CurrencyName], [intCurrencyUnitCount], [bolMultiBy], [CurrencyStatus], [intOrderNum])
    SELECT 'VND', 'Vietnam Dong', 1, 1, 1, 1 WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
INSERT INTO [ParameterSetupTB] ([BusinessTypeCode], [FirstGradeLength], [SecondGradeLength], [ThirdGradeLength], [ForthGradeLength])
    SELECT '1', '4', '2', '2', '2' WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
INSERT INTO [DateDefault] ([YearStartDate], [YearEndDate])
    SELECT strftime('%Y-01-01 00:00:00', 'now'), strftime('%Y-01-31 00:00:00', 'now') WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
INSERT INTO [TB10001] ([A0001], [A0004])
    SELECT strftime('%Y-01-01 00:00:00', 'now'), strftime('%Y-01-31 00:00:00', 'now') WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
INSERT INTO [會計科目設定] ([No], [科目], [type], [Class], [DebitOrCredit], [幣別], [AdjustExchange], [QuantityPrice], [單位], [Company], [Dept], [Employ], [Custom1], [Custom2], [Locked])
    SELECT [No], [科目], [type], '1', [DebitOrCredit], 'VND', 0, 0, '', 0, 0, 0, 0, 0, 1
    FROM (SELECT '1111' AS [No], 'Cash' AS [科目], '1' AS [type], 1 AS [DebitOrCredit]
          UNION ALL SELECT '1121', 'Bank', '1', 1
          UNION ALL SELECT '3311', 'Payables', '2', 0
          UNION ALL SELECT '4111', 'Owner''s capital', '3', 0
          UNION ALL SELECT '5111', 'Sales', '4', 0
          UNION ALL SELECT '6421', 'Expenses', '5', 1)
    WHERE (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') LIKE '%Sample.efd';
-- The sample's accounts in the opening-balance table (frmGLInitialData), with no openings yet.
INSERT INTO [t_gl_initial_data] ([subj_code], [subj_name_c], [is_last_level], [d_c], [g_year1period1], [is_auditted], [is_changed], [currency])
    SELECT [No], [科目], 1, CASE [DebitOrCredit] WHEN 1 THEN 'True' ELSE 'False' END, 0, 0, 0, [幣別] FROM [會計科目設定];
