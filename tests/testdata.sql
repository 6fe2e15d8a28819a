-- Rows the tests work on, loaded afresh before each test.
-- 2026-12-01: packing and slips. 2026-12-02: general shipments. 2026-11-30: saved registrations.
-- 2026-12-03: nothing.
DELETE FROM telranorTesterDB.telranorSalesPackingTbl;
DELETE FROM telranorTesterDB.telranorCartridgeTbl;
DELETE FROM telranorTesterDB.telranorNonTDTbl;
DELETE FROM telranorTesterDB.telranorDeviceTbl;
DELETE FROM telranorTesterDB.telranorProductTbl;
DELETE FROM telranorTesterDB.telranorProdList;
DELETE FROM telranorOrderDB.telranorOrderTbl;
DELETE FROM welnodex.fm_genuine;

INSERT INTO telranorTesterDB.telranorSalesPackingTbl VALUES
('100000000001', '2026-12-01 09:00:00', '110000000011', 1, '', 0),
('500000000002', '2026-12-01 10:00:00', '', 0, '510000000021/520000000022/130000000023', 3),
('100000000003', '2026-12-01 11:00:00', '110000000031', 1, '', 0),
('100000000004', '2026-11-30 11:00:00', '110000000041', 1, '', 0),
('100000000005', '2026-12-01 12:00:00', '110000000051/110000000052', 2, '', 0);

-- 510000000021 and 130000000023 stand in both tables, with other dates, so the table each is
-- read from shows; 520000000022 has no production record.
INSERT INTO telranorTesterDB.telranorCartridgeTbl VALUES
('100000000001', 'KR', '2026-11-20 08:00:00'),
('100000000003', 'KR', '2026-11-22 08:00:00'),
('100000000004', 'KR', '2026-11-23 08:00:00'),
('100000000005', 'KR', '2026-11-24 08:00:00'),
('110000000051', 'KR', '2026-11-24 08:00:00'),
('110000000052', 'KR', '2026-11-24 08:00:00'),
('130000000023', 'KR', '2026-11-13 08:00:00'),
('510000000021', 'KR', '2026-10-01 08:00:00'),
('110000000211', 'KR', '2026-11-25 08:00:00');
INSERT INTO telranorTesterDB.telranorNonTDTbl VALUES
('500000000002', 'KR', '2026-11-21 08:00:00'),
('510000000021', 'KR', '2026-11-11 08:00:00'),
('130000000023', 'KR', '2026-10-02 08:00:00');
INSERT INTO telranorTesterDB.telranorDeviceTbl VALUES
('110000000212', 'US', '2026-11-26 08:00:00');
INSERT INTO telranorTesterDB.telranorProductTbl VALUES
('110000000211', 'F-211', 'E-211');

-- Model by the serial's 1st, 2nd and 11th characters; a name with 장비 is never taken.
INSERT INTO telranorTesterDB.telranorProdList VALUES
('ITEM-EQ', '장비 본체', '1', '1', '1'),
('ITEM-11', 'MAXIMUM White', '1', '1', '1'),
('ITEM-512', 'ALTO Black', '5', '1', '2'),
('ITEM-511', 'ALTO Grey', '5', '1', '1'),
('ITEM-522', 'ALTO Red', '5', '2', '2'),
('ITEM-132', 'CART Blue', '1', '3', '2');

INSERT INTO telranorOrderDB.telranorOrderTbl VALUES
('2026-12-01', 'ORD-11', 'Store A', 'Kim', 'Lee', '010-1111-2222', 'Seoul', '', '2026-12-05', 'ITEM-11', 'MAXIMUM White', 1, 'INV-11', '100000000003', '110000000031'),
('2026-12-01', 'ORD-12', 'Store A', 'Kim', 'Lee', '010-1111-2222', 'Seoul', '', '2026-12-05', 'ITEM-11', 'MAXIMUM White', 1, 'INV-12', '100000000005', '110000000051'),
('2026-12-02', 'ORD-21', 'Store A', 'Kim', 'Lee', '010-1111-2222', 'Seoul, Gangnam "1"', 'gift', '2026-12-02', 'ITEM-11', 'MAXIMUM White', 3, 'INV-21', '100000000021', '110000000211/110000000212/110000000213'),
('2026-12-02', 'ORD-22', 'Store B', 'Park', 'Choi', '010-3333-4444', 'Busan', '', '2026-12-02', 'ITEM-132', 'CART Blue', 1, 'INV-22', '100000000022', '130000000221'),
('2026-12-02', 'ORD-23', 'Store B', 'Park', 'Choi', '010-3333-4444', 'Busan', '', '2026-12-02', 'ITEM-61', 'Other', 1, 'INV-23', '100000000023', '610000000231');

INSERT INTO welnodex.fm_genuine (model_code, model, invoice_number, packing_sn, body_sn, face_sn, eye_sn, buy_rental, country_code, manufacture_date, buy_date, sales_store, sales_order_no, order_name, recipient_name, order_hp, order_address, note) VALUES
('ITEM-11', 'MAXIMUM White', 'INV-01', '100000000001', '110000000011', NULL, NULL, NULL, 'KR', '2026-11-20', '2026-11-30', 'Store A', 'ORD-01', 'Kim', 'Lee', '010-1111-2222', 'Seoul', NULL),
('ITEM-132', 'CART Blue', 'INV-02', '100000000002', '130000000221', NULL, NULL, NULL, NULL, NULL, '2026-11-30', 'Store B', 'ORD-02', 'Park', 'Choi', '010-3333-4444', 'Busan', NULL);
