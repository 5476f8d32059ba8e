# `make test` builds the program, the stand-ins in stubs/ and the tests, then runs the tests under
# Mono and Xvfb; `make run` builds the program and the stand-ins and starts it under Mono.
STUBS = $(CURDIR)/stubs/bin
MONO_ENV = LD_PRELOAD=$(STUBS)/libkernel32.so LD_LIBRARY_PATH=$(STUBS) MONO_PATH=$(STUBS)

stubs:
	mkdir -p $(STUBS)
	gcc -shared -fPIC -o $(STUBS)/libkernel32.so stubs/kernel32.c
	gcc -shared -fPIC -o $(STUBS)/libuser32.so stubs/user32.c
	dotnet build stubs/Microsoft.JScript -o $(STUBS)

test: stubs
	dotnet build tests
	$(MONO_ENV) xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests --no-build

run: stubs
	dotnet build src
	$(MONO_ENV) mono src/bin/Debug/net48/URLDCode.exe

.PHONY: stubs test run
