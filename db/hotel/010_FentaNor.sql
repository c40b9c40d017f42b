-- FentaNor (010): the catalogue tables that the start's FentaNor menu items use, made by the family
-- generators of 000_Families.sql.
SELECT fentanor_index_table('DMUC_CHDonViTienTe');
-- Goods groups are created by 007 DorriVan when its file has made them; otherwise here.
SELECT fentanor_matenparent_table('DMUC_CHNhomHang') WHERE to_regclass('dmuc_chnhomhang') IS NULL;
