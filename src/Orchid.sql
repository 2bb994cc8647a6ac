-- Orchid's database (MariaDB here, SQL Server in the field). Safe to load again.
CREATE TABLE IF NOT EXISTS OrchidSetting (
    IDCompany VARCHAR(50) NOT NULL PRIMARY KEY,
    TotalNumber INT NOT NULL DEFAULT 0,
    Reservations INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS OrchidKeyCard (
    id INT AUTO_INCREMENT PRIMARY KEY,
    IDCompany VARCHAR(50),
    IDGenCode VARCHAR(50),
    Status VARCHAR(20),
    SaveDate DATETIME,
    EndDate DATETIME
);

-- Status stays START while the car is in the park.
CREATE TABLE IF NOT EXISTS OrchidHistory (
    id INT AUTO_INCREMENT PRIMARY KEY,
    IDCompany VARCHAR(50),
    IDUSER VARCHAR(50),
    IDGenCode VARCHAR(50),
    LicensePlate VARCHAR(50),
    InputDateTime DATETIME,
    OutputDateTime DATETIME,
    PayMoney INT,
    Discount INT,
    DiscountCode VARCHAR(50),
    TypeCard VARCHAR(20),
    BillNumber VARCHAR(50),
    QRGenkeyLong VARCHAR(50),
    Status VARCHAR(20) NOT NULL DEFAULT 'START'
);

-- The company that App.config names: 50 places, none taken.
INSERT IGNORE INTO OrchidSetting (IDCompany, TotalNumber, Reservations) VALUES ('C001', 50, 0);
