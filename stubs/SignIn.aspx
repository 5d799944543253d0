<%@ Page Language="C#" Inherits="SignInStub" %>
