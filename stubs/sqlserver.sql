-- SQL Server stand-in: what the given SQL needs from SQL Server and PostgreSQL lacks.
-- isnull(value, replacement): the replacement when the value is null.
create function isnull(value anycompatible, replacement anycompatible) returns anycompatible
    language sql immutable
    as 'select coalesce(value, replacement)';
