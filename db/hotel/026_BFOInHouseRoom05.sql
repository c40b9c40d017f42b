-- In-house stays (026 BFOInHouseRoom05): the room assignments of 001 (DATA_FOTransactRooms; ID is the
-- in-house ID, Status 1 = in house) with the stay's guest, company, registered name and comments.
ALTER TABLE data_fotransactrooms ADD COLUMN IF NOT EXISTS guest integer NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS company integer NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS fullname text NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS comments text NOT NULL DEFAULT '';

-- Columns in the order BFOInHouseMini reads them.
CREATE OR REPLACE VIEW data_foinhouse AS
  SELECT t.id, t.so, t.ngayden, t.ngaydi, t.status, t.guest, t.company, t.fullname, t.comments,
         coalesce(g.fullname, '') AS guestfullname
  FROM data_fotransactrooms t LEFT JOIN data_foguest g ON g.id = t.guest;

CREATE OR REPLACE FUNCTION data_fotransactrooms_load(mvarid integer) RETURNS SETOF data_foinhouse LANGUAGE sql AS
  $$ SELECT * FROM data_foinhouse WHERE id = mvarid $$;
CREATE OR REPLACE FUNCTION data_fotransactrooms_load_byroom(mvarso text, mvarstatus integer) RETURNS SETOF data_foinhouse LANGUAGE sql AS
  $$ SELECT * FROM data_foinhouse WHERE so = mvarso AND status = mvarstatus ORDER BY id $$;
