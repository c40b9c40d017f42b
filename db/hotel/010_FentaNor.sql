-- FentaNor (010): the currency table that the start's FentaNor menu items use, made by the family
-- generators of 000_Families.sql (the goods groups they also use are 007 DorriVan's).
SELECT fentanor_index_table('DMUC_CHDonViTienTe');
