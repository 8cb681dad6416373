# Builds the board stand-in, the form and its tests, and runs the tests or the program under Xvfb.
OUT = src/bin/Debug/net48
XUNIT = $(or $(NUGET_PACKAGES),$(HOME)/.nuget/packages)/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
export LD_LIBRARY_PATH := $(CURDIR)/stubs/mid2246:$(LD_LIBRARY_PATH)

all: stubs/mid2246/libmid2246_vb.so
	dotnet build tests/app2246vb.Tests.vbproj

stubs/mid2246/libmid2246_vb.so: stubs/mid2246/mid2246.c
	gcc -shared -fPIC -O2 -o $@ $< -lX11 -ljpeg -lpthread

test: all
	xvfb-run -a -s "-screen 0 1024x768x24" mono $(XUNIT) tests/bin/Debug/net48/app2246vb.Tests.dll

run: all
	cd $(OUT) && xvfb-run -a -s "-screen 0 1024x768x24" mono app2246vb.exe

.PHONY: all test run
