// ALTEVIA is another name of the base library namespace GPI (see README.md, "Base library names").
global using ALTEVIA = GPI;
