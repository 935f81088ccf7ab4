-- 15_names_prd011.sql : GMN_NAME_MST rows of PRD011 (product export), LANG_CD "1" Japanese, "2" English.
-- Layout as in 10_names.sql; the screen mirrors CCA008. SaveFileDialogFilter/Title are the keys that
-- PRD011.btnSansyou_Click passes to LanguageData.GetKbnData (KBN_CD "0").

-- PRD011
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'tsmiHelp', '0', 'ヘルプ', NULL, 1);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'tsmiHelp', '0', 'Help', NULL, 1);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'btnSansyou', '0', '参照', NULL, 2);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'btnSansyou', '0', 'Reference', NULL, 2);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'lblExport', '0', '出力先', NULL, 3);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'lblExport', '0', 'Destination', NULL, 3);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'btnProductList', '0', '製品一覧', NULL, 4);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'btnProductList', '0', 'Products List', NULL, 4);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'btnExport', '0', 'エクスポート', NULL, 5);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'btnExport', '0', 'Export', NULL, 5);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'lblProductExport', '0', '製品情報エクスポート', NULL, 6);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'lblProductExport', '0', 'Product export', NULL, 6);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'PRD011', '0', 'GHS混合物分類判定ツール', NULL, 7);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'PRD011', '0', 'GHS mixture classification tool', NULL, 7);

-- PRD011 save dialog
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'SaveFileDialogFilter', '0', 'TSVファイル (*.tsv)|*.tsv|すべてのファイル (*.*)|*.*', NULL, 8);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'SaveFileDialogFilter', '0', 'TSV files (*.tsv)|*.tsv|All files (*.*)|*.*', NULL, 8);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('1', 'PRD011', 'SaveFileDialogTitle', '0', '製品情報のエクスポート先', NULL, 9);
INSERT INTO GMN_NAME_MST (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO) VALUES ('2', 'PRD011', 'SaveFileDialogTitle', '0', 'Export destination of product information', NULL, 9);
