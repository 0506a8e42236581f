# make test: builds the stand-ins in stubs/, the program and its tests, and runs the tests under Xvfb.
# make run: builds and starts the program.
XUNIT = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
STUBS = stubs/libuser32.so stubs/libdwmapi.so
export LD_LIBRARY_PATH := $(CURDIR)/stubs

stubs/lib%.so: stubs/%.c
	gcc -shared -fPIC -o $@ $< -lX11

test: $(STUBS)
	dotnet build tests
	xvfb-run -a mono $(XUNIT) tests/bin/Debug/net48/AcceptBot.Tests.dll

run: $(STUBS)
	dotnet build src
	mono src/bin/Debug/net48/AcceptBot.exe

.PHONY: test run
