-- AP110's tables on PostgreSQL.
create table xxCode (
    RNo serial primary key,
    CodeType text not null,
    Code text,
    Dscp text,
    Remark text,
    UpdDate timestamp
);

create table MatList (
    RNo serial primary key,
    MatNo text,
    MatName text,
    MatUnit text,
    MatPrice numeric,
    MatType text,
    Remark text,
    UpdDate timestamp
);
