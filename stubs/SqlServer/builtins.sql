-- Stand-in for Microsoft SQL Server (TDS front end over PostgreSQL), used because SQL Server can't be had here.
-- Engine built-ins of SQL Server that PostgreSQL lacks; run by the stand-in on every new connection (idempotent).
create schema if not exists dbo;

-- GETDATE(): local date and time, no time zone
create or replace function public.getdate() returns timestamp
  language sql stable as $$ select localtimestamp $$;

-- LEN(x): length ignoring trailing blanks
create or replace function public.len(text) returns integer
  language sql immutable as $$ select length(rtrim($1, ' ')) $$;

-- string + string (NULL if either side is NULL, as in T-SQL)
create or replace function public.tsql_concat(text, text) returns text
  language sql immutable as $$ select $1 || $2 $$;

do $$ begin
  if not exists (select 1 from pg_operator o join pg_namespace n on n.oid = o.oprnamespace
                 where o.oprname = '+' and n.nspname = 'public'
                   and o.oprleft = 'text'::regtype and o.oprright = 'text'::regtype) then
    create operator public.+ (leftarg = text, rightarg = text, function = public.tsql_concat);
  end if;
end $$;
