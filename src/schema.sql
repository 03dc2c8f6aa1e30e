-- fenviza: the MariaDB schema of the program's database (tables, plus the rows no screen creates).
-- The start scripts (scripts/services.sh) load it into the database fenviza when they create it.
-- Needs lower_case_table_names=1: the code spells table names in several cases.
-- Flags are BIT(1); money DECIMAL(18,2); rates DECIMAL(20,10), as they may hold 1/x.

CREATE TABLE IF NOT EXISTS userpwd (
    USER_ID       VARCHAR(50) NOT NULL,
    USER_PASSWORD VARCHAR(50) NOT NULL,
    USER_NAME     VARCHAR(50) NOT NULL,
    USER_RIGHT    VARCHAR(50) NOT NULL,
    customerlimit INT NOT NULL DEFAULT 0,
    user          VARCHAR(50) NOT NULL,
    upicture      LONGBLOB,
    sale          BIT(1) NOT NULL DEFAULT 0,
    revt          BIT(1) NOT NULL DEFAULT 0,
    purch         BIT(1) NOT NULL DEFAULT 0,
    banking       BIT(1) NOT NULL DEFAULT 0,
    exchangerate  BIT(1) NOT NULL DEFAULT 0,
    newacct       BIT(1) NOT NULL DEFAULT 0,
    newcurrency   BIT(1) NOT NULL DEFAULT 0,
    backsys       BIT(1) NOT NULL DEFAULT 0,
    sysdate       DATE,
    printer       VARCHAR(50) NOT NULL,
    printerpaper  VARCHAR(50),
    rndstyle      VARCHAR(50) NOT NULL DEFAULT 'Normal',
    sofund        BIT(1) DEFAULT 0,
    pfund         BIT(1) DEFAULT 0,
    hcav          BIT(1) DEFAULT 0
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- One row: the last invoice number used of each kind, and this terminal's id.
CREATE TABLE IF NOT EXISTS invoicecount (
    purchinvoice     INT NOT NULL DEFAULT 0,
    saleinvoice      INT NOT NULL DEFAULT 0,
    BTRANSFERINVOICE INT NOT NULL DEFAULT 0,
    INTERINVOICE     INT NOT NULL DEFAULT 0,
    termid           VARCHAR(50) NOT NULL DEFAULT ''
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

CREATE TABLE IF NOT EXISTS mcurrency (
    CURRENCY_CODE   VARCHAR(50),
    QTY_IN_STOCK    DECIMAL(18,2) NOT NULL DEFAULT 0,
    VAR             VARCHAR(50),
    CURRENCY_SYMBOL VARCHAR(50),
    DESCRIPTION     VARCHAR(255),
    commission      DECIMAL(18,4) NOT NULL DEFAULT 0,
    Bcommission     DECIMAL(18,4) NOT NULL DEFAULT 0,
    VAT_PERCENT     DECIMAL(18,4) NOT NULL DEFAULT 0,
    SRATE1          DECIMAL(20,10) NOT NULL DEFAULT 0,
    SRATE2          DECIMAL(20,10) NOT NULL DEFAULT 0,
    SRATE3          DECIMAL(20,10) NOT NULL DEFAULT 0,
    SRATE4          DECIMAL(20,10) NOT NULL DEFAULT 0,
    BRATE1          DECIMAL(20,10) NOT NULL DEFAULT 0,
    BRATE2          DECIMAL(20,10) NOT NULL DEFAULT 0,
    BRATE3          DECIMAL(20,10) NOT NULL DEFAULT 0,
    BRATE4          DECIMAL(20,10) NOT NULL DEFAULT 0,
    format          BIT(1) NOT NULL DEFAULT 0,
    home            BIT(1) NOT NULL DEFAULT 0,
    ratelock        DECIMAL(18,4) NOT NULL DEFAULT 0
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- acur: a currency symbol; 'Home' until a home currency is saved, 'Foreign' for foreign stock.
CREATE TABLE IF NOT EXISTS accts (
    cat    VARCHAR(50),
    subcat VARCHAR(50),
    name   VARCHAR(255) NOT NULL,
    acur   VARCHAR(50)
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- The sub-categories offered for each account category.
CREATE TABLE IF NOT EXISTS actype (
    acctcat     VARCHAR(50) NOT NULL,
    accounttype VARCHAR(50) NOT NULL
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- Commission bands: a fixed commission for amounts from cfrom to cto.
CREATE TABLE IF NOT EXISTS comstruct (
    cfrom DECIMAL(18,2),
    cto   DECIMAL(18,2),
    com   DECIMAL(18,2)
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- REGISTRATION_DATE (the ID's expiry) is yyyy-MM-dd text: the code compares it as a string.
CREATE TABLE IF NOT EXISTS customer_detail (
    FILE_NO           VARCHAR(50) NOT NULL,
    SURNAME           VARCHAR(100),
    FIRSTNAMES        VARCHAR(100),
    CUSTOMER_TYPE     VARCHAR(50),
    REGISTRATION_DATE VARCHAR(30),
    CUSTOMER_NAME     VARCHAR(255),
    POSTAL_ADDRESS    VARCHAR(255),
    CELL              VARCHAR(50),
    TELEPHONE_WORK    VARCHAR(50),
    NATIONALITY       VARCHAR(50),
    alstatus          VARCHAR(255) NOT NULL DEFAULT '',
    cemail            VARCHAR(255) NOT NULL DEFAULT '',
    occupation        VARCHAR(255) NOT NULL DEFAULT ''
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- TTIME holds a time picker's text, or a date and time.
CREATE TABLE IF NOT EXISTS purchase_transaction_currency (
    STATUS           VARCHAR(50),
    INVOICE_NO       VARCHAR(50) NOT NULL,
    sold             BIT(1) NOT NULL DEFAULT 0,
    TDATE            DATE NOT NULL,
    CUSTOMER_TYPE    VARCHAR(50),
    TRANSACTION_TYPE VARCHAR(50),
    ID_NO            VARCHAR(50),
    SALES_OPTION     BIT(1) NOT NULL DEFAULT 0,
    tcurrency        VARCHAR(50),
    QTY              DECIMAL(18,2) NOT NULL DEFAULT 0,
    FEE              DECIMAL(20,10) NOT NULL DEFAULT 0,
    AMOUNT           DECIMAL(18,2) NOT NULL DEFAULT 0,
    VAT_AMOUNT       DECIMAL(18,2) NOT NULL DEFAULT 0,
    commission       DECIMAL(18,2) NOT NULL DEFAULT 0,
    hideratE         DECIMAL(20,10) NOT NULL DEFAULT 0,
    PULA             DECIMAL(18,2) NOT NULL DEFAULT 0,
    RNDOFF           DECIMAL(18,2) NOT NULL DEFAULT 0,
    TOTAL            DECIMAL(18,2) NOT NULL DEFAULT 0,
    TTIME            VARCHAR(50),
    USER             VARCHAR(50),
    DISC             VARCHAR(50),
    REMARKS          TEXT,
    CONTACT          VARCHAR(255),
    custname         VARCHAR(255),
    soldfig          DECIMAL(18,2) NOT NULL DEFAULT 0,
    bal              DECIMAL(18,2) NOT NULL DEFAULT 0,
    ACCTCODE         VARCHAR(255),
    ACCTCODE1        VARCHAR(255),
    termid           VARCHAR(50),
    upload           BIT(1) NOT NULL DEFAULT 0,
    sofund           TEXT DEFAULT '',
    pfund            TEXT DEFAULT ''
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

CREATE TABLE IF NOT EXISTS sales_transaction_currency (
    STATUS           VARCHAR(50),
    INVOICE_NO       VARCHAR(50) NOT NULL,
    TDATE            DATE NOT NULL,
    CUSTOMER_TYPE    VARCHAR(50),
    TRANSACTION_TYPE VARCHAR(50),
    ID_NO            VARCHAR(50),
    SALES_OPTION     BIT(1) NOT NULL DEFAULT 0,
    tcurrency        VARCHAR(50),
    QTY              DECIMAL(18,2) NOT NULL DEFAULT 0,
    FEE              DECIMAL(20,10) NOT NULL DEFAULT 0,
    AMOUNT           DECIMAL(18,2) NOT NULL DEFAULT 0,
    VAT_AMOUNT       DECIMAL(18,2) NOT NULL DEFAULT 0,
    commission       DECIMAL(18,2) NOT NULL DEFAULT 0,
    hideratE         DECIMAL(20,10) NOT NULL DEFAULT 0,
    PULA             DECIMAL(18,2) NOT NULL DEFAULT 0,
    RNDOFF           DECIMAL(18,2) NOT NULL DEFAULT 0,
    TOTAL            DECIMAL(18,2) NOT NULL DEFAULT 0,
    TTIME            VARCHAR(50),
    USER             VARCHAR(50),
    DISC             VARCHAR(50),
    REMARKS          TEXT,
    CONTACT          VARCHAR(255),
    custname         VARCHAR(255),
    ACCTCODE         VARCHAR(255),
    ACCTCODE1        VARCHAR(255),
    cos              DECIMAL(18,2) NOT NULL DEFAULT 0,
    Termid           VARCHAR(50),
    upload           BIT(1) NOT NULL DEFAULT 0,
    sofund           TEXT DEFAULT '',
    pfund            TEXT DEFAULT ''
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- The ledger. Debit rows leave CREDITED/CREDITEDS out and credit rows DEBITED/DEBITEDS, so
-- they default to 0. Type is NULL on some purchase credit rows.
CREATE TABLE IF NOT EXISTS acct_transactions (
    INVOICE_NO       VARCHAR(50) NOT NULL,
    TRANSACTION_DATE DATE NOT NULL,
    DESCR            VARCHAR(50),
    DEBITED          DECIMAL(18,2) NOT NULL DEFAULT 0,
    DEBITEDS         DECIMAL(18,2) NOT NULL DEFAULT 0,
    CREDITED         DECIMAL(18,2) NOT NULL DEFAULT 0,
    CREDITEDS        DECIMAL(18,2) NOT NULL DEFAULT 0,
    ACCOUNT_NAME     VARCHAR(255) NOT NULL,
    bBY              VARCHAR(255),
    BANKING          VARCHAR(50),
    PR               VARCHAR(255),
    Type             VARCHAR(50),
    Termid           VARCHAR(50),
    upload           BIT(1) NOT NULL DEFAULT 0,
    INTERT           BIT(1) NOT NULL DEFAULT 0,
    USER             VARCHAR(50),
    tremaks          TEXT,
    sofund           TEXT DEFAULT '',
    pfund            TEXT DEFAULT ''
) DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- Reversed ledger rows, copied with INSERT ... SELECT *: same columns in the same order.
CREATE TABLE IF NOT EXISTS acct_transactions_reversed LIKE acct_transactions;

-- Seed rows, each added only when missing.

INSERT INTO invoicecount (purchinvoice, saleinvoice, BTRANSFERINVOICE, INTERINVOICE, termid)
SELECT 0, 0, 0, 0, 'T1' FROM DUAL
WHERE NOT EXISTS (SELECT 1 FROM invoicecount);

INSERT INTO actype (acctcat, accounttype)
SELECT s.acctcat, s.accounttype FROM (
    SELECT 'Asset' AS acctcat, 'Current Assets' AS accounttype
    UNION ALL SELECT 'Asset', 'Fixed Assets'
    UNION ALL SELECT 'Liability', 'Current Liabilities'
    UNION ALL SELECT 'Liability', 'Long-term Liabilities'
    UNION ALL SELECT 'Owners equity', 'Capital'
    UNION ALL SELECT 'Income', 'Operating Income'
    UNION ALL SELECT 'Income', 'Other Income'
    UNION ALL SELECT 'Expenses', 'Cost of Sales'
    UNION ALL SELECT 'Expenses', 'Operating Expenses'
) s
WHERE NOT EXISTS (SELECT 1 FROM actype a WHERE a.acctcat = s.acctcat AND a.accounttype = s.accounttype);

-- The accounts the posting code names. Every purchase debits Purchases and credits Supplier
-- alike: they are memorandum accounts, outside the five categories the statements read.
INSERT INTO accts (cat, subcat, name, acur)
SELECT s.cat, s.subcat, s.name, s.acur FROM (
    SELECT 'Asset' AS cat, 'Current Assets' AS subcat, 'Local currency @ till' AS name, 'Home' AS acur
    UNION ALL SELECT 'Asset',     'Current Assets',      'Foreign currency',     'Foreign'
    UNION ALL SELECT 'Liability', 'Current Liabilities', 'VAT Payable',          'Home'
    UNION ALL SELECT 'Memorandum', 'Purchases',          'Supplier',             'Home'
    UNION ALL SELECT 'Income',    'Operating Income',    'Sales',                'Home'
    UNION ALL SELECT 'Income',    'Operating Income',    'Sales commission',     'Home'
    UNION ALL SELECT 'Income',    'Operating Income',    'Purchase commission',  'Home'
    UNION ALL SELECT 'Expenses',  'Cost of Sales',       'Cost of Sales',        'Home'
    UNION ALL SELECT 'Memorandum', 'Purchases',          'Purchases',            'Home'
    UNION ALL SELECT 'Expenses',  'Operating Expenses',  'Acc Rounding figures', 'Home'
) s
WHERE NOT EXISTS (SELECT 1 FROM accts a WHERE a.name = s.name);
