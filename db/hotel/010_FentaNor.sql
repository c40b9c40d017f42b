-- FentaNor (010): the catalogue tables that the start's FentaNor menu items use, made by the family
-- generators of 000_Families.sql.
SELECT fentanor_index_table('DMUC_CHDonViTienTe');
