-- Schema of the Ferretero database (SQL Server), with a few sample clients and articles.
create table Cliente (
    ID int identity(1,1) primary key,
    dni varchar(20) not null,
    nombre varchar(100) not null
);

create table Articulos (
    ID int identity(1,1) primary key,
    nombre varchar(100) not null,
    preciounitario float not null
);

create table Venta (
    ID int identity(1,1) primary key,
    IDCliente int not null references Cliente(ID),
    fecha date,
    total float
);

create table Ventasitems (
    IDVenta int not null references Venta(ID),
    IDArticulo int not null references Articulos(ID),
    precioUnitario float,
    cantidad int,
    precioTotal float
);

insert into Cliente (dni, nombre) values ('30111222', 'Juan Perez');
insert into Cliente (dni, nombre) values ('27444555', 'Maria Gomez');
insert into Articulos (nombre, preciounitario) values ('Martillo', 2.5);
insert into Articulos (nombre, preciounitario) values ('Destornillador', 1.75);
insert into Articulos (nombre, preciounitario) values ('Tornillos x100', 4);
