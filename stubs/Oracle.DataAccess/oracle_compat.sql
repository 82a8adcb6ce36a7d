-- Oracle SQL の代わり: PostgreSQL に無い NVL と DUAL を足す (stubs/db/start が流す。何度流しても良い)

-- NVL(a, b): a が NULL なら b。型は両方に合う型 (INTEGER と 0、VARCHAR と ' ' など)
CREATE OR REPLACE FUNCTION NVL(anycompatible, anycompatible) RETURNS anycompatible
    LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, $2)';

-- DUAL: 1 行だけの表 (SELECT … FROM DUAL)
CREATE OR REPLACE VIEW DUAL AS SELECT CAST('X' AS VARCHAR(1)) AS DUMMY;
