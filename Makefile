# make test : builds the program, the stand-ins of stubs/ and the tests, then runs the tests
# make run  : builds and starts the program (under xvfb-run -a when there is no display)
CONFIG = Release
STUBS = stubs/lib7-zip32.so stubs/libUNLHA32.so
EXE = src/bin/$(CONFIG)/net48/VBCopySourceFiles1.exe
TESTDLL = tests/bin/$(CONFIG)/net48/VBCopySourceFiles1.Tests.dll
XUNIT = $${NUGET_PACKAGES:-$$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
MONOENV = LD_LIBRARY_PATH=$(CURDIR)/stubs MONO_IOMAP=all

.PHONY: all build test run
all: build

stubs/lib7-zip32.so: stubs/sevenzip.c stubs/runcmd.c stubs/runcmd.h
	gcc -shared -fPIC -O2 -o $@ stubs/sevenzip.c stubs/runcmd.c
stubs/libUNLHA32.so: stubs/unlha.c stubs/runcmd.c stubs/runcmd.h
	gcc -shared -fPIC -O2 -o $@ stubs/unlha.c stubs/runcmd.c

build: $(STUBS)
	dotnet build tests -c $(CONFIG) -nologo -v q

# The settings that the tests save go to a folder of their own, never the user's.
test: build
	@rm -rf tests/home && mkdir -p tests/home
	@status=0; $(MONOENV) XDG_DATA_HOME=$(CURDIR)/tests/home XDG_CONFIG_HOME=$(CURDIR)/tests/home \
	  xvfb-run -a mono $(XUNIT) $(TESTDLL) -noshadow -parallel none > tests/home/run.log 2>&1 || status=$$?; \
	  cat tests/home/run.log; \
	  grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' tests/home/run.log | \
	    awk '{ t += $$2; e += $$4; f += $$6; s += $$8 } END { print t - e - f - s " passed, " e + f " failed, " s " skipped" }'; \
	  exit $$status

run: $(STUBS)
	dotnet build src -c $(CONFIG) -nologo -v q
	$(MONOENV) $$( [ -n "$$DISPLAY" ] || echo xvfb-run -a ) mono $(EXE)
