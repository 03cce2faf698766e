# Builds the stand-ins of stubs/ and the program; `make test` runs the tests under Xvfb,
# `make start` starts the program on $DISPLAY.
OUT = src/bin/Debug/net48
NATIVE = stubs/kernel32/libkernel32.so
export MONO_IOMAP = all
export LD_LIBRARY_PATH := $(CURDIR)/stubs/kernel32

build: $(NATIVE)
	dotnet build src/AmazonSearchNet.vbproj

stubs/kernel32/libkernel32.so: stubs/kernel32/kernel32.c
	gcc -shared -fPIC -O2 -Wall -o $@ $<

test: $(NATIVE)
	xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests/AmazonSearchNet.Tests

start: build
	mono $(OUT)/AmazonSearchNet.exe

.PHONY: build test start
