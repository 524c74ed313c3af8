-- MyCigars database schema (Cigars.db2): data tables, screen-text tables, seed rows.

CREATE TABLE MyRecord (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    LanguageScreen TEXT,
    LanguagePrint TEXT,
    ShowWebInOwnBrowser BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UseWord BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UseWordView BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UseGmail BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UseYahoo BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UseHotmail BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    MailAdresse TEXT,
    Password TEXT,
    FirstName TEXT,
    LastName TEXT,
    SMTPserver TEXT,
    Address1 TEXT,
    Address2 TEXT,
    PostalCode TEXT,
    Town TEXT,
    County TEXT,
    Country TEXT,
    PhoneNumber TEXT,
    FaxNumber TEXT,
    Currency TEXT,
    SMTPlogin BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UserName TEXT,
    SMTPport INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 25
);

CREATE TABLE FormSetUp (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    FormBackColor TEXT,
    FormTextForeColor TEXT,
    FrameForegroundColor TEXT,
    FrameBackgroundColor TEXT,
    ButtonForeColor TEXT,
    ToolStrip1PictureName TEXT,
    ToolStrip1PictureID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    ButtonPictureName TEXT,
    ButtonPictureID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    StatusStrip1PictureName TEXT,
    StatusStrip1PictureID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    FormForegroundColor TEXT,
    Menu1Color TEXT,
    ToolStrip1Color TEXT,
    Status1Color TEXT
);

CREATE TABLE ButtonPictures (
    ButtonPictureID INTEGER PRIMARY KEY AUTOINCREMENT,
    PictureName TEXT,
    ButtonPicture BLOB
);

CREATE TABLE Supplier (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    SupplierEmailSysResponse TEXT,
    SupplierSMTPServer TEXT
);

CREATE TABLE Country (
    CountryID INTEGER PRIMARY KEY AUTOINCREMENT,
    Country TEXT,
    Currency TEXT,
    ExchangeRate DOUBLE NOT NULL ON CONFLICT REPLACE DEFAULT 0.0,
    CountryPrefix INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CountryFix TEXT,
    CountryLanguage TEXT,
    CountryFlag BLOB
);

CREATE TABLE CigarBrand (
    RecordNo INTEGER PRIMARY KEY AUTOINCREMENT,
    CigarBrand TEXT,
    CigarBrandNote TEXT
);

CREATE TABLE CigarGroup (
    RecordNo INTEGER PRIMARY KEY AUTOINCREMENT,
    CigarGroup TEXT,
    CigarGroupNote TEXT
);

CREATE TABLE CigarType (
    RecordNo INTEGER PRIMARY KEY AUTOINCREMENT,
    CigarType TEXT,
    CigarTypeNote TEXT
);

CREATE TABLE CigarRatings (
    RatingID INTEGER PRIMARY KEY AUTOINCREMENT,
    RatingNo TEXT,
    RatingText TEXT
);

CREATE TABLE Cigars (
    CigarCounter INTEGER PRIMARY KEY AUTOINCREMENT,
    CigarName TEXT,
    CigarCountry TEXT,
    CigarLanguage TEXT,
    CigarGroupID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CigarGroup TEXT,
    CigarBrandID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CigarBrand TEXT,
    CigarTypeID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CigarType TEXT,
    CigarRating TEXT,
    CigarRingSize TEXT,
    CigarRingSizeDim TEXT,
    CigarSize TEXT,
    CigarSizeDim TEXT,
    CigarColor TEXT,
    CigarFlavor TEXT,
    CigarCrafted TEXT,
    CigarStoreID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CigarStore TEXT,
    CigarPurchasePrice DOUBLE NOT NULL ON CONFLICT REPLACE DEFAULT 0.0,
    CigarPurchasePriceDim TEXT,
    CigarStoreComments TEXT,
    CigarLastSmoked TEXT,
    CigarComments TEXT,
    CigarHistory TEXT,
    CigarHistoryAuthor TEXT,
    CigarsInStock INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CigarDateInDatabase TEXT,
    CigarLabelPicture BLOB
);

CREATE TABLE CigarTipsCategory (
    RecordNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    Language TEXT,
    CategoryText TEXT,
    CategoryDes TEXT
);

CREATE TABLE CigarTips (
    RecordNo INTEGER PRIMARY KEY AUTOINCREMENT,
    Language TEXT,
    CategoryNo INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CategoryText TEXT,
    TipsName TEXT,
    TipSource TEXT,
    TipsText TEXT
);

CREATE TABLE InternetGroup (
    GroupNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    GroupTextEnglish TEXT,
    GroupTextYourLanguage TEXT
);

CREATE TABLE InternetType (
    TypeID INTEGER PRIMARY KEY AUTOINCREMENT,
    GroupNumber INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    TypeTextEnglish TEXT,
    TypeTextYourLanguage TEXT
);

CREATE TABLE InternetLinks (
    LinkID INTEGER PRIMARY KEY AUTOINCREMENT,
    LinkName TEXT,
    LinkHyper TEXT,
    LinkGroupID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    LinkGroupName TEXT,
    LinkTypeID INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    LinkTypeName TEXT,
    LinkCountry TEXT,
    LinkLanguage TEXT,
    LinkFavourite BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    LinkInDatabase TEXT,
    LinkLastUsed TEXT,
    LinkNote TEXT,
    LinkUserName TEXT,
    LinkPassword TEXT,
    LinkOwnBrowser BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE frmCigarBrand (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Frame1 TEXT,
    MyHelp TEXT
);

CREATE TABLE frmCigarGroup (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Frame1 TEXT,
    MyHelp TEXT
);

CREATE TABLE frmCigarTips (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Label3 TEXT,
    Label4 TEXT,
    Label5 TEXT,
    Label6 TEXT,
    Label7 TEXT,
    Frame1 TEXT,
    Frame2 TEXT,
    Frame3 TEXT,
    Frame4 TEXT,
    Frame6 TEXT,
    TabPage1 TEXT,
    TabPage2 TEXT,
    MyHelp TEXT
);

CREATE TABLE frmCigarType (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Frame1 TEXT,
    MyHelp TEXT
);

CREATE TABLE frmCountry (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Label3 TEXT,
    Label4 TEXT,
    Label5 TEXT,
    Label6 TEXT,
    Label7 TEXT,
    cmdOK TEXT,
    TabPage1 TEXT,
    TabPage2 TEXT,
    GroupBox2 TEXT
);

CREATE TABLE frmEditHelp (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Label1 TEXT,
    Label2 TEXT
);

CREATE TABLE frmEmail (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Label3 TEXT,
    btnSend TEXT,
    Msg1 TEXT,
    Msg2 TEXT
);

CREATE TABLE frmHelp (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT
);

CREATE TABLE frmInternetLinks (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    label1 TEXT,
    label2 TEXT,
    label3 TEXT,
    label4 TEXT,
    label5 TEXT,
    label6 TEXT,
    label7 TEXT,
    label8 TEXT,
    label9 TEXT,
    label10 TEXT,
    label11 TEXT,
    label12 TEXT,
    label13 TEXT,
    label14 TEXT,
    label15 TEXT,
    label16 TEXT,
    label17 TEXT,
    label18 TEXT,
    label19 TEXT,
    label20 TEXT,
    label21 TEXT,
    Frame2 TEXT,
    Frame4 TEXT,
    Frame5 TEXT,
    Frame6 TEXT,
    Frame7 TEXT,
    radPrintShown TEXT,
    radPrintAll TEXT,
    chckDefault TEXT,
    chckWord TEXT,
    Tab10 TEXT,
    Tab11 TEXT,
    btnFavourites TEXT,
    btnStartPrint TEXT,
    Msg1 TEXT,
    MyHelp TEXT
);

CREATE TABLE frmMyCigars (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    mnuReference TEXT,
    mnuCigarBrand TEXT,
    mnuCigarType TEXT,
    mnuCigarGroup TEXT,
    mnuRatings TEXT,
    mnuCountry TEXT,
    mnuCigarTips TEXT,
    mnuInternetLinks TEXT,
    mnuTools TEXT,
    mnuScreenText TEXT,
    mnuUser TEXT,
    mnuTransferCigars TEXT,
    mnuHelp TEXT,
    mnuShowHelp TEXT,
    mnuUpdate TEXT,
    mnuWriteToMe TEXT,
    MyHelp TEXT
);

CREATE TABLE frmRatings (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Label3 TEXT,
    Frame1 TEXT,
    MyHelp TEXT
);

CREATE TABLE frmScreenText (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Label3 TEXT,
    Msg1 TEXT
);

CREATE TABLE frmSelectBackPic (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    label1 TEXT,
    cmdUsePicture TEXT
);

CREATE TABLE frmTransferCigars (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    Label2 TEXT,
    Label3 TEXT,
    Label4 TEXT,
    Label5 TEXT,
    Label6 TEXT,
    Label7 TEXT,
    Label8 TEXT,
    Label9 TEXT,
    Label10 TEXT,
    Label11 TEXT,
    Label12 TEXT,
    Label13 TEXT,
    Label14 TEXT,
    Label15 TEXT,
    lblDone TEXT,
    Frame1 TEXT,
    Frame2 TEXT
);

CREATE TABLE frmUpdate (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    btnExit TEXT,
    btnDownload TEXT,
    MyHelp TEXT
);

CREATE TABLE frmUser (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    MyHelp TEXT
);

CREATE TABLE frmWriteToMe (
    RecID INTEGER PRIMARY KEY AUTOINCREMENT,
    MyLanguage TEXT,
    Form TEXT,
    Label1 TEXT,
    btnSend TEXT
);

INSERT INTO MyRecord (RecID, LanguageScreen, LanguagePrint, SMTPserver)
    VALUES (1, 'English', 'English', 'localhost');

INSERT INTO FormSetUp (FormBackColor, FormTextForeColor, FrameForegroundColor, FrameBackgroundColor,
        ButtonForeColor, FormForegroundColor, Menu1Color, ToolStrip1Color, Status1Color)
    VALUES ('WhiteSmoke', 'Black', 'Black', 'WhiteSmoke', 'Black', 'Black', 'Black', 'Black', 'Black');

INSERT INTO Supplier (SupplierEmailSysResponse, SupplierSMTPServer)
    VALUES ('supplier@localhost', 'localhost');

INSERT INTO frmCigarBrand (MyLanguage, Form, Label1, Label2, Frame1, MyHelp)
    VALUES ('English', 'Cigar Brands', 'Cigar Brand:', 'Description:', 'Brands:',
        '{\rtf1 Help for Cigar Brands.}');

INSERT INTO frmCigarGroup (MyLanguage, Form, Label1, Label2, Frame1, MyHelp)
    VALUES ('English', 'Cigar Groups', 'Group Name:', 'Group Description:', 'Cigar Groups:',
        '{\rtf1 Help for Cigar Groups.}');

INSERT INTO frmCigarTips (MyLanguage, Form, Label1, Label2, Label3, Label4, Label5, Label6, Label7,
        Frame1, Frame2, Frame3, Frame4, Frame6, TabPage1, TabPage2, MyHelp)
    VALUES ('English', 'Cigar Tips', 'Language:', 'Category:', 'Tip Name:', 'Tip Author:',
        'The Tip description:', 'Category:', 'Category description:', 'Language:', 'Tips Category:',
        'Stored Tips:', 'The Tip:', 'The Category:', 'Cigar Tips', 'Tips Categories',
        '{\rtf1 Help for Cigar Tips.}');

INSERT INTO frmCigarType (MyLanguage, Form, Label1, Label2, Frame1, MyHelp)
    VALUES ('English', 'Cigar Types', 'Type Name:', 'Type Description:', 'Cigar Types:',
        '{\rtf1 Help for Cigar Types.}');

INSERT INTO frmCountry (MyLanguage, Form, Label1, Label2, Label3, Label4, Label5, Label6, Label7,
        cmdOK, TabPage1, TabPage2, GroupBox2)
    VALUES ('English', 'Country', 'Select one of the folowing Languages:', 'Country Name:', 'Currency:',
        'Exchange Rate:', 'Phone Prefix:', 'Country Short:', 'Country Language:', '&OK',
        'Select a Language', 'Change Country Informations', 'Flag:');

INSERT INTO frmEditHelp (MyLanguage, Label1, Label2)
    VALUES ('English', 'The English Text', 'Your Language Text');

INSERT INTO frmEmail (MyLanguage, Form, Label1, Label2, Label3, btnSend, Msg1, Msg2)
    VALUES ('English', 'E-mail', 'To:', 'Subject:', 'Message:', 'Send This Mail',
        'Please enter a valid e-mail address for the recipient.', 'Mail sent !');

INSERT INTO frmHelp (MyLanguage, Form)
    VALUES ('English', 'Help');

INSERT INTO frmInternetLinks (MyLanguage, Form, label1, label2, label3, label4, label5, label6, label7,
        label8, label9, label10, label11, label12, label13, label14, label15, label16, label17, label18,
        label19, label20, label21, Frame2, Frame4, Frame5, Frame6, Frame7, radPrintShown, radPrintAll,
        chckDefault, chckWord, Tab10, Tab11, btnFavourites, btnStartPrint, Msg1, MyHelp)
    VALUES ('English', 'Internet Links', 'Group:', 'Type:', 'Language:', 'Country:', 'Country:', 'Language:',
        'Type:', 'Group:', 'Favourite Link ?', 'Use program browser ?', 'Link Name:', 'Link URL:',
        'Link User Name:', 'Link Password:', 'Link Note:', 'In Database:', 'Used last Date:',
        'The English Group Text:', 'Your Language Group Text:', 'The English Type Text:',
        'Your Language Type Text:', 'Links in database:', 'Link Groups:', 'Data- Link Groups:',
        'Link Types for Group:', 'Print options:', 'Print Shown Link', 'Print All Internet Links',
        'Print using default printer', 'Print using MS Word', 'Internet Links', 'Link Group / Link Type',
        'Show Favourites', '&Start printing', 'No favourite links found in this group.',
        '{\rtf1 Help for Internet Links.}');

INSERT INTO frmMyCigars (MyLanguage, Form, mnuReference, mnuCigarBrand, mnuCigarType, mnuCigarGroup,
        mnuRatings, mnuCountry, mnuCigarTips, mnuInternetLinks, mnuTools, mnuScreenText, mnuUser,
        mnuTransferCigars, mnuHelp, mnuShowHelp, mnuUpdate, mnuWriteToMe, MyHelp)
    VALUES ('English', 'My Cigars', '&Cigars', 'Cigar &Brands', 'Cigar &Types', 'Cigar &Groups', '&Ratings',
        'C&ountries and Language', 'Cigar T&ips', '&Internet Links', '&Tools', '&Screen Texts',
        '&User Settings', 'T&ransfer Cigars', '&Help', '&Help', 'Check for &Updates', '&Write to Me',
        '{\rtf1 My Cigars}');

INSERT INTO frmRatings (MyLanguage, Form, Label1, Label2, Label3, Frame1, MyHelp)
    VALUES ('English', 'Cigar Ratings', 'Ratings:', 'Rating:', 'Rating Description:', 'New / Edit Ratings:',
        '{\rtf1 Help for Cigar Ratings.}');

INSERT INTO frmScreenText (MyLanguage, Label1, Label2, Label3, Msg1)
    VALUES ('English', 'Screens in this program:', 'Language possible:', 'Screen text:',
        'The screen text tables could not be read.');

INSERT INTO frmSelectBackPic (MyLanguage, Form, label1, cmdUsePicture)
    VALUES ('English', 'Select a background picture', 'Background Pictures', '&OK, use this picture');

INSERT INTO frmTransferCigars (MyLanguage, Form, Label1, Label2, Label3, Label4, Label5, Label6,
        Label7, Label8, Label9, Label10, Label11, Label12, Label13, Label14, Label15, lblDone, Frame1,
        Frame2)
    VALUES ('English', 'Transfer Cigars', 'From the Datebase:', 'Transfer All FROM Language:',
        'Transfer All FROM Country:', 'Transfer All FROM Type:', 'Transfer FROM a SINGLE Cigar:',
        'Transfer TO a SINGLE Cigar', 'Transfer All TO Type', 'Transfer All TO Country',
        'Transfer All TO Language', 'To the Datebase:', 'Cigars To Transfer:', 'Transfer All TO Group',
        'Transfer All FROM Group:', 'Transfer All TO Brand', 'Transfer All FROM Brand:',
        'Transfer done successfully ! ', 'Transfer FROM Database:', 'Transfer TO Database:');

INSERT INTO frmUpdate (MyLanguage, Form, Label1, btnExit, btnDownload, MyHelp)
    VALUES ('English', 'Check for update',
        'This sub-system check''s for new versjon of the MyCigars_net program. If it finds a newer versjon, the user gets the option of downloading. Please follow instructions given.',
        '&Exit', '&Download ', '{\rtf1 Help for Check for update.}');

INSERT INTO frmUser (MyLanguage, MyHelp)
    VALUES ('English', '{\rtf1 Help for User Set-Up Information.}');

INSERT INTO frmWriteToMe (MyLanguage, Form, Label1, btnSend)
    VALUES ('English', 'Write To Me',
        'I would like to have the folowing errors corrected / new facilities added:', 'Send This Mail');
