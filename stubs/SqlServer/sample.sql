-- Sample data for trying the program by hand and for the tests: see README.md for the logins.
INSERT INTO users (INITIALS, name, idcard, AccessKey, group2) VALUES ('JD', 'JOHN DOE', '', 'cRDtpNCeBiql5KOQsKVyrA0sAiA=', '11111111');
INSERT INTO users (INITIALS, name, idcard, AccessKey, group2) VALUES ('MR', 'MARY ROE', '1234567890', '', '10000000');
INSERT INTO Counters (system) VALUES ('Tyaur9sjZ2IKOTyXPt2+j4uEbr0=');
INSERT INTO settings (AditionalSt) VALUES ('00');
INSERT INTO Department (description, taxlevel, EBT) VALUES ('GROCERY', 0, 1);
INSERT INTO Department (description, taxlevel) VALUES ('HOUSEHOLD', 1);
INSERT INTO Department (description) VALUES ('UNKNOWN');
INSERT INTO VENDORS (Vendor_ID, Name) VALUES ('V01', 'ACME FOODS');
INSERT INTO VENDORS (Vendor_ID, Name) VALUES ('V02', 'FRESH FARMS');
INSERT INTO items (UPC, DepID, Description, VEND_NUM, CSNUMBER, NP_PRICE, PRICE, Floor, Stock, Size_It, case_SIZE, case_cost, case_qty, unit_cost, EBT) VALUES ('03600029145', 1, 'CORN FLAKES CEREAL', '4521', '10036000291', 1, 4.99, 10, 24, '12', 'OZ', 36.00, 12, 3.00, 1);
INSERT INTO items (UPC, DepID, Description, VEND_NUM, CSNUMBER, NP_PRICE, PRICE, Floor, Stock, Size_It, case_SIZE, case_cost, case_qty, unit_cost) VALUES ('04963406312', 2, 'PAPER TOWELS 6 ROLL', '7730', '20049634063', 2, 5.00, 8, 6, '6', 'CT', 12.00, 6, 2.00);
INSERT INTO items (UPC, DepID, Description, VEND_NUM, CSNUMBER, NP_PRICE, PRICE, Floor, Stock, Size_It, case_SIZE, case_cost, case_qty, unit_cost) VALUES ('07078400051', 1, 'CORN TORTILLAS', '5100', '10070784000', 1, 1.29, 30, 48, '16', 'OZ', 9.60, 24, 0.40);
INSERT INTO Orders (POrder, VendorID, Receiving) VALUES ('P100', 'V01', 0);
INSERT INTO Orders (POrder, VendorID, Receiving) VALUES ('I:INV-9', 'V02', 1);
INSERT INTO Handheld (invoice, device, orderid, upc, units, cases) VALUES ('INV-1', 'V01', 0, '03600029145', 12, 1);
