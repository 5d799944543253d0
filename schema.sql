-- Which outside systems this shop can link to, and whether each link is on.
DROP TABLE IF EXISTS LinkToOtherSystem;
CREATE TABLE LinkToOtherSystem (
    SystemTypeID INT NOT NULL PRIMARY KEY,
    IsAvailable INT NOT NULL DEFAULT 0
);
INSERT INTO LinkToOtherSystem (SystemTypeID, IsAvailable) VALUES (1, 0), (2, 0), (3, 0);

-- The features that each outside system brings, switched with its link.
DROP TABLE IF EXISTS OtherSystemFeature;
CREATE TABLE OtherSystemFeature (
    FeatureID INT NOT NULL PRIMARY KEY,
    SystemTypeID INT NOT NULL,
    FeatureName VARCHAR(50) NOT NULL,
    IsOn INT NOT NULL DEFAULT 0
);
INSERT INTO OtherSystemFeature (FeatureID, SystemTypeID, FeatureName, IsOn) VALUES
    (1, 1, 'Online Payment', 0), (2, 1, 'Redeem Point', 0), (3, 2, 'Cash Card', 0), (4, 3, 'Loga', 0);
