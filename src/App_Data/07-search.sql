-- Schema of the search job.

-- The page's search conditions are Oracle's: To_Date gives the date with its time, so a range of days from 'dd/MM/yyyy 00:00:00'
-- to 'dd/MM/yyyy 23:59:59' takes the bills of its last day too. PostgreSQL's own to_date drops the time; this one keeps it and,
-- with public searched before pg_catalog in this database, is the one the conditions call.
CREATE FUNCTION to_date(text, text) RETURNS timestamp AS 'SELECT pg_catalog.to_timestamp($1, $2)::timestamp' LANGUAGE sql STABLE;
DO $$ BEGIN EXECUTE format('ALTER DATABASE %I SET search_path = "$user", public, pg_catalog', current_database()); END $$;

-- When the bill was prepared (the multi-credit search takes it besides the bill date), and Y when its details changed after it
-- was written (its update writes it anew from them and clears the flag).
ALTER TABLE dischargebill ADD COLUMN dmd_prepareddt timestamp NOT NULL DEFAULT now(), ADD COLUMN dmc_detmodified char(1) NOT NULL DEFAULT 'N';

-- The discount given when a receipt settled the bill.
ALTER TABLE ipreceipt ADD COLUMN rcn_discount numeric(12,2) NOT NULL DEFAULT 0;

-- A charge, procedure or pharmacy bill or surgery of an admission added, changed or removed while the admission has a live
-- discharge bill changes the bill's details behind its master; only putting the line on a bill (dmc_slno) does not.
CREATE FUNCTION detail_modified() RETURNS trigger AS $$
BEGIN
    UPDATE dischargebill SET dmc_detmodified = 'Y' WHERE ip_no IN (OLD.ip_no, NEW.ip_no) AND dmc_cancel = 'N';
    RETURN NULL;
END $$ LANGUAGE plpgsql;
DO $$
DECLARE t text;
BEGIN
    FOREACH t IN ARRAY ARRAY['ipcharge', 'billmaster', 'surgery'] LOOP
        EXECUTE format('CREATE TRIGGER %I AFTER INSERT OR DELETE ON %I FOR EACH ROW EXECUTE FUNCTION detail_modified()', t || '_added', t);
        EXECUTE format('CREATE TRIGGER %I AFTER UPDATE ON %I FOR EACH ROW WHEN ((to_jsonb(OLD) - ''dmc_slno'') IS DISTINCT FROM ' ||
                       '(to_jsonb(NEW) - ''dmc_slno'')) EXECUTE FUNCTION detail_modified()', t || '_changed', t);
    END LOOP;
END $$;
