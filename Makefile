# Builds the program, its tests and the logbook stand-in; run from the project's top folder.
export ODBCSYSINI := stubs
export MONO_IOMAP := all

build: stubs/hrdodbc.so stubs/logbook.db
	dotnet build tests

stubs/hrdodbc.so: stubs/hrdodbc.c
	gcc -shared -fPIC -o $@ $< -lsqlite3 -lodbcinst

stubs/logbook.db: stubs/logbook.sql
	sqlite3 $@ < $<

test: build
	xvfb-run -a mono tests/bin/Debug/net48/WACUS.Tests.exe

run: build
	$(if $(DISPLAY),,xvfb-run -a) mono src/bin/Debug/net48/WACUS.exe
