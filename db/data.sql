-- Sample data: two hospitals, three counters, three users, and orders over today and earlier days.
INSERT INTO hospital VALUES
 ('H1', 'City General Hospital', 'Y', 3),
 ('H2', 'Lakeside Clinic', 'N', 2);

INSERT INTO store_counter VALUES
 ('SC1', 'H1', 'Main Pharmacy Store', 'Y'),
 ('SC2', 'H1', 'Surgical Store', 'N'),
 ('SC3', 'H2', 'Clinic Store', 'N');

INSERT INTO users VALUES
 ('ANITA', 'Anita Rao', 'H1', 'SC1'),
 ('BIMAL', 'Bimal Das', 'H1', 'SC1'),
 ('CARLA', 'Carla Mendes', 'H2', 'SC3');

INSERT INTO menu_right VALUES
 ('H1', 'ANITA', 'PS', 'S', 'ALLOW_EDIT_PO'),
 ('H1', 'ANITA', 'PS', 'S', 'ALLOW_AMEND_PO'),
 ('H1', 'ANITA', 'PS', 'S', 'ALLOW_PRINT_PO'),
 ('H1', 'ANITA', 'PS', 'S', 'ALLOW_PRINT_PO_BEFOREAPPROVAL'),
 ('H1', 'ANITA', 'PS', 'S', 'ALLOW_EDIT_INDENT_PO'),
 ('H1', 'BIMAL', 'PS', 'S', 'ALLOW_PRINT_PO'),
 ('H1', 'BIMAL', 'PS', 'S', 'ALLOW_EDIT_PO'),
 ('H2', 'CARLA', 'PS', 'S', 'ALLOW_EDIT_PO');

INSERT INTO screen_right VALUES
 ('H1', 'ANITA', 'PS', 'PURCHASEORDER', 'Y'),
 ('H1', 'BIMAL', 'PS', 'PURCHASEORDER', 'N'),
 ('H2', 'CARLA', 'PS', 'PURCHASEORDER', 'Y');

INSERT INTO supplier VALUES
 ('S1', 'Medline Pharmaceuticals Distributors', 'orders@medline.example'),
 ('S2', 'Apex Surgicals', 'sales@apex.example'),
 ('S3', 'Sunrise Drug House', NULL);

INSERT INTO po_type VALUES ('LP', 'Local Purchase'), ('RC', 'Rate Contract');

INSERT INTO cancel_reason VALUES
 ('R1', 'S', 'Supplier cannot deliver'),
 ('R2', 'S', 'Raised by mistake'),
 ('R3', 'I', 'Indent withdrawn');

INSERT INTO purchase_order (poc_slno, po_no, sc_code, pod_date, suc_code, pt_code, poc_delivery, poc_repname,
  pon_amount, pod_validupto, usc_code, poc_cancel, poc_close, poc_clostype, poc_rejected, poc_sendmail,
  poc_informsupplier, poc_priortype, in_no, poc_maildata) VALUES
 (1,  'PO/SC1/0001', 'SC1', current_date,      'S1', 'LP', 'Main Pharmacy Ground Floor', 'Rajesh Kumar Srinivasan', 12500.5, current_date + 30, 'ANITA', 'N', 'N', NULL, 'N', 'N', 'Y', 'MJ', NULL, NULL),
 (2,  'PO/SC1/0002', 'SC1', current_date,      'S2', 'RC', 'Ward 3',            'Meera',         840.25,  current_date + 30, 'BIMAL', 'N', 'N', NULL, 'N', 'N', 'N', 'SP', NULL, NULL),
 (3,  'PO/SC1/0003', 'SC1', current_date,      'S3', 'LP', 'Main Pharmacy',     'Tom',           99.999,  current_date + 30, 'ANITA', 'N', 'N', NULL, 'N', 'N', 'N', 'NL', 'IN/0001', NULL),
 (4,  'PO/SC1/0004', 'SC1', current_date,      'S2', 'LP', 'Main Pharmacy',     'Meera',         450,     current_date + 30, 'BIMAL', 'N', 'N', NULL, 'Y', 'N', 'N', 'SM', NULL, NULL),
 (5,  'PO/SC1/0005', 'SC1', current_date,      'S1', 'RC', 'Main Pharmacy',     'Rajesh',        3000,    current_date + 30, 'ANITA', 'Y', 'N', NULL, 'N', 'N', 'N', 'HI', NULL, NULL),
 (6,  'PO/SC1/0006', 'SC1', current_date,      'S3', 'LP', 'Main Pharmacy',     'Tom',           150,     current_date + 30, 'ANITA', 'N', 'Y', 'M',  'N', 'N', 'N', NULL, NULL, NULL),
 (7,  'PO/SC1/0007', 'SC1', current_date - 40, 'S1', 'LP', 'Main Pharmacy',     'Rajesh',        720,     current_date - 10, 'ANITA', 'N', 'Y', 'A',  'N', 'N', 'N', NULL, NULL, NULL),
 (8,  'PO/SC1/0008', 'SC1', current_date,      'S1', 'LP', 'Main Pharmacy',     'Rajesh',        2100,    current_date + 30, 'BIMAL', 'N', 'N', NULL, 'N', 'Y', 'N', NULL, NULL, 'Please supply the listed items by Friday.'),
 (9,  'PO/SC1/0009', 'SC1', current_date - 1,  'S2', 'RC', 'Ward 5',            'Meera',         610,     current_date - 1,  'ANITA', 'N', 'N', NULL, 'N', 'N', 'N', NULL, NULL, NULL),
 (10, 'PO/SC1/0010', 'SC1', current_date - 10, 'S3', 'LP', 'Main Pharmacy',     'Tom',           75,      current_date + 20, 'BIMAL', 'N', 'N', NULL, 'N', 'N', 'N', NULL, 'IN/0002', NULL),
 (11, 'PO/SC2/0001', 'SC2', current_date,      'S2', 'LP', 'Theatre',           'Meera',         5400,    current_date + 30, 'ANITA', 'N', 'N', NULL, 'N', 'N', 'N', 'NL', NULL, NULL),
 (12, 'PO/SC2/0002', 'SC2', current_date - 3,  'S1', 'RC', 'Theatre',           'Rajesh',        1250,    current_date + 30, 'ANITA', 'N', 'N', NULL, 'N', 'N', 'N', NULL, NULL, NULL),
 (13, 'PO/SC2/0003', 'SC2', current_date,      'S3', 'LP', 'Theatre',           'Tom',           300,     current_date + 30, 'ANITA', 'Y', 'N', NULL, 'N', 'N', 'N', NULL, NULL, NULL),
 (14, 'PO/SC3/0001', 'SC3', current_date,      'S3', 'LP', 'Clinic',            'Tom',           88.5,    current_date + 30, 'CARLA', 'N', 'N', NULL, 'N', 'N', 'N', NULL, NULL, NULL);
SELECT setval('purchase_order_poc_slno_seq', 14);

INSERT INTO po_line VALUES
 (1, 'ITM001', 10), (1, 'ITM002', 5), (2, 'ITM002', 20), (3, 'ITM001', 2), (4, 'ITM003', 8),
 (5, 'ITM001', 1), (6, 'ITM004', 4), (7, 'ITM001', 6), (8, 'ITM005', 12), (9, 'ITM003', 3),
 (10, 'ITM001', 7), (11, 'ITM006', 9), (12, 'ITM001', 4), (13, 'ITM006', 2), (14, 'ITM001', 1);

INSERT INTO po_approval VALUES
 (1, 1, 'BIMAL', 'A', 'N'), (1, 2, 'ANITA', 'A', 'Y'),
 (2, 1, 'BIMAL', 'A', 'N'),
 (4, 1, 'ANITA', 'R', 'Y'),
 (6, 1, 'ANITA', 'A', 'Y'),
 (7, 1, 'ANITA', 'A', 'Y'),
 (8, 1, 'ANITA', 'A', 'Y'),
 (9, 1, 'ANITA', 'A', 'Y');
